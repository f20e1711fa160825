/*
 * Walks a form's control tree and restyles buttons, grids, gradient panels and caption controls
 * according to a numeric theme. UpdateButtonStyle handles the form's direct children and passes
 * containers to SetSubControls, which runs the same type checks one level down and calls itself
 * for deeper containers. Buttons, panels and captions change only when ThemeID is above 1. Every
 * DataGridView that is reached has header visual styles turned off, whatever the theme. Nothing is
 * stored between calls, so the same instance can be run again on any form.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using UIComponents;

namespace GSTFormResizer
{
   /// <summary>
   /// Holds no state; the constructor does nothing.
   /// </summary>
   public class WebButtonSet
    {
        public WebButtonSet()
        {

        }


        /// <summary>
        /// Styles the direct children of ObjForm. The checks run in the order Button, DataGridView,
        /// WebGradientPanel, WebFormCaption, then any other container, and each control takes the
        /// first branch it matches. An exception in this loop stops styling of the remaining
        /// top-level controls and does not reach the caller.
        /// </summary>
        public void UpdateButtonStyle(Form ObjForm, int ThemeID)
        {
            try
            {
                System.Collections.IEnumerator TmpChildControl;
                // Visits only the form's own Controls collection; deeper levels are handled by
                // SetSubControls.
                for (TmpChildControl = ObjForm.Controls.GetEnumerator(); TmpChildControl.MoveNext(); )
                {
                    Control aChdControl = (Control)TmpChildControl.Current;

                    if (aChdControl is Button)
                    {
                        // The switch has only a default label, so this block always runs and
                        // serves as a plain scope.
                        switch (1)
                        {
                            default:
                                {
                                    Button WebObjectBtn = (Button)aChdControl;

                                    // With ThemeID 0 or 1 a button keeps its FlatStyle; with 2 or
                                    // more it switches to FlatStyle.System.
                                    if (ThemeID > 1)
                                    {
                                        WebObjectBtn.FlatStyle = FlatStyle.System;
                                    }
                                }
                                break;
                        }
                    }
                    else if (aChdControl is DataGridView)
                    {
                        DataGridView WebObjectDGrid = (DataGridView)aChdControl;
                        // This sits outside any ThemeID test, so it applies to every theme. For
                        // example, ThemeID 1 leaves buttons alone but still changes grids. Grids
                        // are not searched for child controls.
                        WebObjectDGrid.EnableHeadersVisualStyles = false;
                    }
                    else if (aChdControl is WebGradientPanel)
                    {
                        switch (1)
                        {
                            default:
                                {
                                    WebGradientPanel objPanel = (WebGradientPanel)aChdControl;
                                    // Both gradient ends are replaced only for ThemeID above 1;
                                    // the bottom color is derived from SystemColors.MenuText.
                                    if (ThemeID > 1)
                                    {
                                        objPanel.BackColorTop = ColorTranslator.FromHtml("#d9e8f9");
                                        objPanel.BackColorBottom = ColorTranslator.FromWin32(System.Drawing.SystemColors.MenuText.ToArgb());
                                    }
                                }
                                break;
                        }

                        // Runs for every ThemeID, so controls inside a gradient panel are visited
                        // even when the panel itself is left unchanged.
                        SetSubControls(aChdControl, ThemeID);
                    }
                    else if (aChdControl is WebFormCaption)
                    {
                        switch (1)
                        {
                            default:
                                {
                                    WebFormCaption objWebFrmCaption = (WebFormCaption)aChdControl;
                                    // Captions get both gradient ends and their _Caption child's
                                    // text color; the caption's other children are never visited.
                                    if (ThemeID > 1)
                                    {
                                        objWebFrmCaption.BackColorTop = ColorTranslator.FromHtml("#d9e8f9");
                                        objWebFrmCaption.BackColorBottom = ColorTranslator.FromWin32(System.Drawing.SystemColors.MenuText.ToArgb());
                                        objWebFrmCaption._Caption.ForeColor = ColorTranslator.FromHtml("#002559");
                                    }
                                }
                                break;
                        }
                    }
                    else if (aChdControl.HasChildren)
                    {
                        // Any other container is searched one level down. The local try keeps a
                        // failure there from ending this loop.
                        try { SetSubControls(aChdControl, ThemeID); }
                        catch (Exception ex) { }
                    }

                }
            }
            catch (Exception ex) { }
        }

        /// <summary>
        /// Applies the same rules as UpdateButtonStyle to the children of ObjectControl and
        /// recurses into gradient panels and other containers, so the whole tree below the form is
        /// covered. A control without children returns at once.
        /// </summary>
        private void SetSubControls(Control ObjectControl, int ThemeID) 
        {
            if (ObjectControl.HasChildren)
            {
                try
                {
                    System.Collections.IEnumerator TmpControl;
                    // An exception while styling one child stops the remaining children of this
                    // container but not the caller's loop.
                    for (TmpControl = ObjectControl.Controls.GetEnumerator(); TmpControl.MoveNext();)
                    {
                        Control aChdControl = (Control)TmpControl.Current;

                        if (aChdControl is Button)
                        {
                            switch (1)
                            {
                                default:
                                    Button WebObjectBtn = (Button)aChdControl;

                                    if (ThemeID > 1)
                                    {
                                        WebObjectBtn.FlatStyle = FlatStyle.System;
                                    }
                                    break;
                            }
                        }
                        else if (aChdControl is DataGridView)
                        {
                            DataGridView WebObjectDGrid = (DataGridView)aChdControl;
                            // Nested grids get the same theme-independent header change as
                            // top-level ones.
                            WebObjectDGrid.EnableHeadersVisualStyles = false;
                        }
                        else if (aChdControl is WebGradientPanel)
                        {
                            switch (1)
                            {
                                default:
                                    WebGradientPanel objPanel = (WebGradientPanel)aChdControl;
                                    if (ThemeID > 1)
                                    {
                                        objPanel.BackColorTop = ColorTranslator.FromHtml("#d9e8f9");
                                        objPanel.BackColorBottom = ColorTranslator.FromWin32(System.Drawing.SystemColors.MenuText.ToArgb());
                                    }
                                    break;
                            }
                            // Recursion here is unconditional, matching the top-level handling of
                            // panels.
                            SetSubControls(aChdControl, ThemeID);
                        }
                        else if (aChdControl is WebFormCaption)
                        {
                            switch (1)
                            {
                                default:
                                    WebFormCaption objWebFrmCaption = (WebFormCaption)aChdControl;
                                    // Nested captions follow the top-level rule, and their
                                    // children are not visited either.
                                    if (ThemeID > 1)
                                    {
                                        objWebFrmCaption.BackColorTop = ColorTranslator.FromHtml("#d9e8f9");
                                        objWebFrmCaption.BackColorBottom = ColorTranslator.FromWin32(System.Drawing.SystemColors.MenuText.ToArgb());
                                        objWebFrmCaption._Caption.ForeColor = ColorTranslator.FromHtml("#002559");
                                    }
                                    break;
                            }

                        }
                        else if (aChdControl.HasChildren)
                        {
                            try { SetSubControls(aChdControl, ThemeID); }
                            catch (Exception ex) { }
                        }
                    }
                }
                catch (Exception ex) { }
            }
        }
    }
}
