/*
 * Applies one of the EnmThemeType color schemes to a form and its nested controls. UpdateTheme
 * sets the form background for Default, then restyles each direct child by type. Gradient panels
 * and captions get fixed vertical gradients under Default and Classic, and labels get text color
 * and font changes only under Default. Other containers go to SetSubControlTheme, which applies
 * the same rules recursively and also darkens radio button text. Classic changes only panels and
 * captions, and any other theme value changes nothing, although the tree is still walked.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using UIComponents;

namespace GSTFormResizer
{
    public class WebTheemApply
    {
        /// <summary>
        /// Holds no state; the constructor does nothing.
        /// </summary>
        public WebTheemApply()
        {

        }

        /// <summary>
        /// Walks WebObjForm's direct children once. An exception anywhere in the loop ends theming
        /// of the remaining top-level controls and does not reach the caller.
        /// </summary>
        public void UpdateTheme(Form WebObjForm, EnmThemeType WebIDTheem)
        {
            try
            {
                if (WebIDTheem == EnmThemeType.Default)
                {
                    // Only Default touches the form's own background; Classic keeps whatever color
                    // the form already has.
                    WebObjForm.BackColor = Color.White;
                }

                System.Collections.IEnumerator TmpChildControl;
                for (TmpChildControl = WebObjForm.Controls.GetEnumerator(); TmpChildControl.MoveNext(); )
                {
                    Control aChdControl = (Control)TmpChildControl.Current;

                    if (aChdControl is WebGradientPanel)
                    {
                        if (WebIDTheem == EnmThemeType.Default)
                        {
                            WebGradientPanel objPanel = (WebGradientPanel)aChdControl;
                            // Under Default, panels fade vertically from white at the top to
                            // LightSteelBlue at the bottom.
                            objPanel.BackColorTop = Color.White;
                            objPanel.BackColorBottom = Color.LightSteelBlue;
                            objPanel.GradientMode = LinearGradientMode.Vertical;
                        }
                        else if (WebIDTheem == EnmThemeType.Classic)
                        {
                            WebGradientPanel objPanel = (WebGradientPanel)aChdControl;
                            // Classic differs from Default for panels only in the top color.
                            objPanel.BackColorTop = Color.AliceBlue;
                            objPanel.BackColorBottom = Color.LightSteelBlue;
                            objPanel.GradientMode = LinearGradientMode.Vertical;
                        }
                    }
                    else if (aChdControl is WebFormCaption)
                    {
                        if (WebIDTheem == EnmThemeType.Default)
                        {
                            WebFormCaption objWebFrmCaption = (WebFormCaption)aChdControl;
                            // Only the gradient colors and direction change; the caption's text
                            // color is left as it is.
                            objWebFrmCaption.BackColorTop = Color.SteelBlue;
                            objWebFrmCaption.BackColorBottom = Color.LightBlue;
                            objWebFrmCaption.GradientMode = LinearGradientMode.Vertical;
                        }
                        else if (WebIDTheem == EnmThemeType.Classic)
                        {
                            WebFormCaption objWebFrmCaption = (WebFormCaption)aChdControl;
                            objWebFrmCaption.BackColorTop = Color.AliceBlue;
                            objWebFrmCaption.BackColorBottom = Color.LightSteelBlue;
                            objWebFrmCaption.GradientMode = LinearGradientMode.Vertical;
                        }
                    }
                    else
                    {
                        // Labels that pass the Tag check are handled here and always end with
                        // continue. They are never recursed into and never reach the ListView
                        // test.
                        if (aChdControl is Label && aChdControl.Tag != (object)"")
                        {
                            // Under Classic or any other non-Default theme the label is left
                            // untouched.
                            if (WebIDTheem != EnmThemeType.Default)
                                continue;

                            aChdControl.ForeColor = Color.Black;
                            // The first Name or Tag check that matches chooses the font. Every
                            // replacement font is 8.25 points and differs only in style.
                            if (aChdControl.Name.ToUpper() == "")
                            {
                                // This branch keeps the label's existing bold state, unlike the
                                // Tag branch below, which forces bold.
                                aChdControl.Font = new Font("", 8.25f, aChdControl.Font.Bold ? FontStyle.Bold : FontStyle.Regular, GraphicsUnit.Point, (byte)0);
                                continue;
                            }
                            if (Convert.ToString(aChdControl.Tag).ToUpper() == "")
                            {
                                aChdControl.Font = new Font("", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
                                continue;
                            }
                            if (Convert.ToString(aChdControl.Tag).ToUpper() != "")
                                continue;

                            aChdControl.Font = new Font("", 8.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
                            continue;
                        }

                        if (aChdControl is ListView)
                        {
                            // Under Default, list views are only repainted; none of their colors
                            // are set here.
                            if (WebIDTheem == EnmThemeType.Default)
                                ((ListView)aChdControl).Refresh();
                        }
                        else if (aChdControl.HasChildren)
                        {
                            // Other containers are themed recursively. The local try keeps a
                            // failure there from ending this loop.
                            try { SetSubControlTheme(aChdControl, WebIDTheem); }
                            catch (Exception ex) { }
                        }
                    }
                }
            }
            catch (Exception ex) { }
        }

        /// <summary>
        /// Recursive counterpart of UpdateTheme for the children of ObjectControl, with two
        /// differences. The Name check on labels skips the font change instead of setting a font.
        /// Radio buttons are recolored, while list views fall through to the container test.
        /// </summary>
        private void SetSubControlTheme(Control ObjectControl, EnmThemeType WebIDTheem)
        {
            if (ObjectControl.HasChildren)
            {
                try
                {
                    System.Collections.IEnumerator TmpControl;
                    for (TmpControl = ObjectControl.Controls.GetEnumerator(); TmpControl.MoveNext(); )
                    {
                        Control aChdControl = (Control)TmpControl.Current;

                        // Panels and captions found at any depth get the same gradients as at the
                        // top level, and their children are not visited.
                        if (aChdControl is WebGradientPanel)
                        {
                            if (WebIDTheem == EnmThemeType.Default)
                            {
                                WebGradientPanel objPanel = (WebGradientPanel)aChdControl;
                                objPanel.BackColorTop = Color.White;
                                objPanel.BackColorBottom = Color.LightSteelBlue;
                                objPanel.GradientMode = LinearGradientMode.Vertical;
                            }
                            else if (WebIDTheem == EnmThemeType.Classic)
                            {
                                WebGradientPanel objPanel = (WebGradientPanel)aChdControl;
                                objPanel.BackColorTop = Color.AliceBlue;
                                objPanel.BackColorBottom = Color.LightSteelBlue;
                                objPanel.GradientMode = LinearGradientMode.Vertical;
                            }
                        }
                        else if (aChdControl is WebFormCaption)
                        {
                            if (WebIDTheem == EnmThemeType.Default)
                            {
                                WebFormCaption objWebFrmCaption = (WebFormCaption)aChdControl;
                                objWebFrmCaption.BackColorTop = Color.SteelBlue;
                                objWebFrmCaption.BackColorBottom = Color.LightBlue;
                                objWebFrmCaption.GradientMode = LinearGradientMode.Vertical;
                            }
                            else if (WebIDTheem == EnmThemeType.Classic)
                            {
                                WebFormCaption objWebFrmCaption = (WebFormCaption)aChdControl;
                                objWebFrmCaption.BackColorTop = Color.AliceBlue;
                                objWebFrmCaption.BackColorBottom = Color.LightSteelBlue;
                                objWebFrmCaption.GradientMode = LinearGradientMode.Vertical;
                            }
                        }
                        else
                        {
                            // Same label rule as at the top level: the label is handled here, ends
                            // with continue, and is never recursed into.
                            if (aChdControl is Label && aChdControl.Tag != (object)"")
                            {
                                if (WebIDTheem != EnmThemeType.Default)
                                    continue;

                                aChdControl.ForeColor = Color.Black;
                                // Here a matching Name leaves the font unchanged, whereas
                                // UpdateTheme replaces it.
                                if (aChdControl.Name.ToUpper() == "")
                                    continue;

                                if (Convert.ToString(aChdControl.Tag).ToUpper() == "")
                                {
                                    aChdControl.Font = new Font("", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
                                    continue;
                                }
                                if (Convert.ToString(aChdControl.Tag).ToUpper() != "")
                                    continue;

                                aChdControl.Font = new Font("", 8.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
                                continue;
                            }

                            if (aChdControl is RadioButton)
                            {
                                // Radio buttons get black text only under Default, and only when
                                // nested inside a container. A radio button placed directly on the
                                // form is not recolored by UpdateTheme.
                                if (WebIDTheem == EnmThemeType.Default)
                                    aChdControl.ForeColor = Color.Black;
                            }
                            else if (aChdControl.HasChildren)
                            {
                                // Recursion has no depth limit; each branch ends where it has no
                                // containers left.
                                try { SetSubControlTheme(aChdControl, WebIDTheem); }
                                catch (Exception ex) { }
                            }
                        }
                    }
                }
                catch (Exception ex) { }
            }
        }
    }
}
