/*
 * Fills a panel's background with a linear gradient, White to LightSteelBlue from top to bottom by
 * default. Unlike the caption bar, it adds no child controls and sets no dock or size, so its
 * container lays it out.
 */
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace UIComponents
{
    /// <summary>
    /// Panel whose background is a linear gradient from BackColorTop to BackColorBottom in the
    /// direction GradientMode gives.
    /// </summary>
    public class WebGradientPanel : Panel
    {
        private Color backColorTop = Color.White;
        private Color backColorBottom = Color.LightSteelBlue;
        private LinearGradientMode gradientMode = LinearGradientMode.Vertical;

        public WebGradientPanel()
        {
            // Uses the same styles as the caption bar: a resize repaints the whole gradient,
            // buffered in one pass.
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }

        public Color BackColorTop
        {
            get { return backColorTop; }
            set { backColorTop = value; Invalidate(); }
        }

        public Color BackColorBottom
        {
            get { return backColorBottom; }
            set { backColorBottom = value; Invalidate(); }
        }

        [DefaultValue(LinearGradientMode.Vertical)]
        public LinearGradientMode GradientMode
        {
            get { return gradientMode; }
            set { gradientMode = value; Invalidate(); }
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            if (ClientRectangle.Width == 0 || ClientRectangle.Height == 0)
            {
                base.OnPaintBackground(e);
                return;
            }
            // A new brush is built on each paint so that it matches the current size and colours,
            // and using disposes its GDI+ handle afterwards.
            using (LinearGradientBrush brush = new LinearGradientBrush(ClientRectangle, backColorTop, backColorBottom, gradientMode))
            {
                e.Graphics.FillRectangle(brush, ClientRectangle);
            }
        }
    }
}
