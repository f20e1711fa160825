/*
 * Tests that WebFrmResizer scales a form's control positions and the column widths of list views
 * and grids, including controls nested in containers, and applies or skips its grid styling. Each
 * test builds a form in memory and calls ResizeToDouble, which passes half the primary screen size
 * as the design resolution. The assertions then expect each position and width to be twice its
 * starting value. The Windows Forms note below applies to both tests.
 */
using System.Drawing;
using System.Windows.Forms;
using GSTFormResizer;
using Xunit;

namespace GSTFormResizer.Tests
{
    // Windows Forms under Mono: run under xvfb-run.
    public class WebFrmResizerTests
    {
        // A design resolution of half the primary screen doubles everything.
        private static void ResizeToDouble(WebFrmResizer resizer, Form form)
        {
            // The bounds come from the real display, so the results depend on the screen the tests
            // run on, under xvfb-run the virtual one.
            Rectangle screen = Screen.PrimaryScreen.Bounds;
            // Even sizes keep the ratio exactly 2.
            Assert.True(screen.Width % 2 == 0 && screen.Height % 2 == 0);
            // Integer halving, e.g. a 1024x768 screen gives a design size of 512x384 and a scale
            // of exactly 2 on both axes.
            resizer.ResizeFrmControls(form, screen.Width / 2, screen.Height / 2);
        }

        [Fact]
        public void ResizeFrmControls_ScalesFormControlsAndColumns()
        {
            using (Form form = new Form())
            {
                // Font scaling is set on purpose so the later assertion can show the resizer
                // switches it off, otherwise the form's own scaling could change sizes again.
                form.AutoScaleMode = AutoScaleMode.Font;
                form.ClientSize = new Size(200, 100);
                ListView list = new ListView { View = View.Details, Location = new Point(10, 10), Size = new Size(100, 50) };
                list.Columns.Add("Drive", 80);
                DataGridView grid = new DataGridView { Location = new Point(10, 60), Size = new Size(100, 30) };
                grid.Columns.Add("a", "A");
                grid.Columns.Add("b", "B");
                grid.Columns[0].Width = 50;
                grid.Columns[1].Width = 40;
                // Hiding this column lets the assertion below check that hidden grid columns are
                // skipped: 40 stays 40 while the visible 50 becomes 100.
                grid.Columns[1].Visible = false;
                Panel panel = new Panel { Location = new Point(120, 10), Size = new Size(60, 60) };
                // This list has no location or size of its own; it only checks that the resizer
                // walks into a panel's child controls, turning width 30 into 60.
                ListView inner = new ListView { View = View.Details };
                inner.Columns.Add("Name", 30);
                panel.Controls.Add(inner);
                form.Controls.AddRange(new Control[] { list, grid, panel });

                ResizeToDouble(new WebFrmResizer(), form);

                Assert.Equal(AutoScaleMode.None, form.AutoScaleMode);
                Assert.Equal(new Point(20, 20), list.Location);
                Assert.Equal(160, list.Columns[0].Width);
                Assert.Equal(60, inner.Columns[0].Width);          // nested in a panel
                Assert.Equal(100, grid.Columns[0].Width);
                Assert.Equal(40, grid.Columns[1].Width);           // hidden columns keep their width
                Assert.False(grid.EnableHeadersVisualStyles);     // grid styling is on by default
                Assert.Equal(ColorTranslator.FromHtml("#f7f7f7"), grid.Columns[0].DefaultCellStyle.BackColor);
            }
        }

        [Fact]
        public void SetGridAlternet_False_LeavesGridStyleAlone()
        {
            using (Form form = new Form())
            {
                DataGridView grid = new DataGridView();
                grid.Columns.Add("a", "A");
                grid.Columns[0].Width = 50;
                form.Controls.Add(grid);
                WebFrmResizer resizer = new WebFrmResizer();
                // Turning grid styling off must still let the column width double, as the next
                // assertions check.
                resizer.SetGridAlternet(false);

                ResizeToDouble(resizer, form);

                Assert.Equal(100, grid.Columns[0].Width);
                Assert.True(grid.EnableHeadersVisualStyles);
                // An empty BackColor means no colour was ever written to the column style, unlike
                // the default path, which sets it.
                Assert.True(grid.Columns[0].DefaultCellStyle.BackColor.IsEmpty);
            }
        }
    }
}
