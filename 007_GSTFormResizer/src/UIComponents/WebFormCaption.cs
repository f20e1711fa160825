/*
 * Draws a caption bar docked to the top and 30 pixels high, whose background is a linear gradient.
 * Its text sits in a transparent child label that fills the bar. Each gradient property setter
 * stores its value and invalidates, and OnPaintBackground reads the stored fields on the next
 * paint.
 */
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace UIComponents
{
    /// <summary>
    /// Caption bar of a form: a gradient strip (BackColorTop to BackColorBottom in the direction
    /// GradientMode gives) holding the caption text in the label _Caption.
    /// </summary>
    public class WebFormCaption : Panel
    {
        private Color backColorTop = Color.SteelBlue;
        private Color backColorBottom = Color.LightBlue;
        private LinearGradientMode gradientMode = LinearGradientMode.Vertical;

        /// <summary>
        /// The label that shows the caption text.
        /// </summary>
        public Label _Caption;

        public WebFormCaption()
        {
            // ResizeRedraw repaints the whole bar on each resize, so the gradient stretches with
            // it; double buffering with AllPaintingInWmPaint draws it in one pass to avoid
            // flicker.
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
            _Caption = new Label();
            _Caption.Dock = DockStyle.Fill;
            _Caption.BackColor = Color.Transparent;
            _Caption.TextAlign = ContentAlignment.MiddleLeft;
            Controls.Add(_Caption);
            Dock = DockStyle.Top;
            Height = 30;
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
            // LinearGradientBrush throws on a rectangle of zero width or height, as when the form
            // is minimised, so that case falls back to the plain BackColor fill.
            if (ClientRectangle.Width == 0 || ClientRectangle.Height == 0)
            {
                base.OnPaintBackground(e);
                return;
            }
            using (LinearGradientBrush brush = new LinearGradientBrush(ClientRectangle, backColorTop, backColorBottom, gradientMode))
            {
                e.Graphics.FillRectangle(brush, ClientRectangle);
            }
        }
    }
}
