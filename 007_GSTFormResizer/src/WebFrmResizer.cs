/*
 * Rescales a form designed for one screen size to the primary screen and widens grid and list
 * columns to match. ResizeFrmControls computes width and height ratios into the FWdth and FHgt
 * fields, scales the form with them, then walks the form's children. SetSubControlSize repeats the
 * column work for nested containers and reads the FWdth value that ResizeFrmControls left behind.
 * The FbIsGridAlternat flag, set through SetGridAlternet, decides whether grids also get fixed
 * row-header and cell background colors. It must be set before ResizeFrmControls to affect that
 * run.
 */
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using System;
using System.Resources;
using System.Runtime;

namespace GSTFormResizer
{
    public class WebFrmResizer
    {
        /// <summary>
        /// Height ratio from the last ResizeFrmControls call; it is used only for Form.Scale.
        /// </summary>
        float FHgt;
	    /// <summary>
	    /// Width ratio from the last ResizeFrmControls call; it also multiplies column widths.
	    /// </summary>
	    float FWdth;
        /// <summary>
        /// True from construction. While it is true, grids get fixed header and cell background
        /// colors.
        /// </summary>
        private bool FbIsGridAlternat;
        public WebFrmResizer()
        {
            FbIsGridAlternat = true;
        }

        /// <summary>
        /// Only stores the flag; it takes effect on the next ResizeFrmControls call, not on grids
        /// already processed.
        /// </summary>
        public void SetGridAlternet(bool AlterNet)
        {
            FbIsGridAlternat = AlterNet;
        }

        /// <summary>
        /// Widens the columns of grids and list views below FrmSubControl by FWdth and recurses
        /// into other containers; grids and list views themselves are not searched further. Reached
        /// only from ResizeFrmControls, after FWdth has been set.
        /// </summary>
        private void SetSubControlSize(Control FrmSubControl)
        {
            if (FrmSubControl.HasChildren)
            {
                try
                {
                    System.Collections.IEnumerator TmpControl;
                    for (TmpControl = FrmSubControl.Controls.GetEnumerator(); TmpControl.MoveNext();)
                    {
                        Control aChdControl = (Control)TmpControl.Current;
                        if (aChdControl is DataGridView)
                        {
                            DataGridView WebDatGridControl = (DataGridView)aChdControl;
                            if (FbIsGridAlternat == true)
                                WebDatGridControl.RowHeadersDefaultCellStyle.BackColor = ColorTranslator.FromHtml("#f7f7f7");
                            if (FbIsGridAlternat == true)
                                WebDatGridControl.EnableHeadersVisualStyles = false;

                            int lCol;
                            // Runs from 0 to Count - 1. Hidden columns keep their width but still
                            // get the background color.
                            for (lCol = 0; lCol <= WebDatGridControl.Columns.Count + -1; lCol++)
                            {
                                DataGridViewColumn WebDGridCol = WebDatGridControl.Columns[lCol];
                                if (WebDGridCol.Visible == true)
                                {
                                    // The cast truncates: with FWdth 1.25 a 75-pixel column
                                    // becomes (int)93.75 = 93. Each call multiplies the current
                                    // width again, so calling ResizeFrmControls twice on one form
                                    // applies the ratio twice.
                                    WebDGridCol.Width = (int)(WebDGridCol.Width * FWdth);
                                }
                                if (FbIsGridAlternat == true)
                                {
                                    WebDGridCol.DefaultCellStyle.BackColor = Color.WhiteSmoke;
                                    WebDGridCol.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#f7f7f7");
                                }
                            }
                        }
                        else if (aChdControl is ListView)
                        {
                            ListView WebListViewControl = (ListView)aChdControl;
                            int lIndx;
                            for (lIndx = 0; lIndx <= WebListViewControl.Columns.Count + -1; lIndx++)
                            {
                                ColumnHeader WebCol = WebListViewControl.Columns[lIndx];
                                // Every list view column is scaled; unlike grid columns, there is
                                // no visibility test.
                                WebCol.Width = (int)(WebCol.Width * FWdth);
                            }
                        }
                        else if (aChdControl.HasChildren)
                        {
                            try { SetSubControlSize(aChdControl); }
                            catch (Exception ex) { }
                        }
                    }
                }
                catch (Exception ex) { }
            }
        }

        /// <summary>
        /// Scales objWebFrm from a design size of DWdth by DHgt to the primary screen. Example: a
        /// form designed at 1024 by 768 on a 1280 by 1024 screen gives FWdth = 1280/1024 = 1.25 and
        /// FHgt = 1024/768 ≈ 1.333. The division is done in float, so a zero design size yields
        /// infinity rather than an exception.
        /// </summary>
        public void ResizeFrmControls(Form objWebFrm, int DWdth, int DHgt)
        {
            int HeightOnRes, WidthOnRes;
            Rectangle aRect = Screen.PrimaryScreen.Bounds;
            HeightOnRes = aRect.Height;
            aRect = Screen.PrimaryScreen.Bounds;
            WidthOnRes = aRect.Width;
            FHgt = ((float)HeightOnRes / (float)DHgt);
            FWdth = ((float)WidthOnRes / (float)DWdth);
            try
            {
                // AutoScaleMode is set to None before the explicit Scale call, leaving only these
                // ratios to size the form.
                objWebFrm.AutoScaleMode = AutoScaleMode.None;
                objWebFrm.Scale(new SizeF(FWdth, FHgt));
            }
            catch (Exception ex) { }
            // A separate try, so a failure in Scale still lets the column pass run.
            try
            {

                System.Collections.IEnumerator TmpChildControl;
                for (TmpChildControl = objWebFrm.Controls.GetEnumerator(); TmpChildControl.MoveNext(); )
                {
                    Control aChdControl = (Control)TmpChildControl.Current;
                    // Child forms are skipped entirely, including any grids inside them.
                    if (!(aChdControl is System.Windows.Forms.Form))
                    {
                        // The switch has only a default label, so its block always runs.
                        switch (1)
                        {
                            default:
                                if (aChdControl is DataGridView)
                                {
                                    DataGridView WebDatGridControl = (DataGridView)aChdControl;

                                    if (FbIsGridAlternat == true)
                                        WebDatGridControl.RowHeadersDefaultCellStyle.BackColor = ColorTranslator.FromHtml("#f7f7f7");
                                    if (FbIsGridAlternat == true)
                                        WebDatGridControl.EnableHeadersVisualStyles = false;

                                    int lCol;
                                    for (lCol = 0; lCol <= WebDatGridControl.Columns.Count + -1; lCol++)
                                    {
                                        DataGridViewColumn WebDGridCol = WebDatGridControl.Columns[lCol];
                                        if (WebDGridCol.Visible == true)
                                        {
                                            WebDGridCol.Width = (int)(WebDGridCol.Width * FWdth);
                                        }
                                        if (FbIsGridAlternat == true)
                                        {
                                            WebDGridCol.DefaultCellStyle.BackColor = Color.WhiteSmoke;
                                            WebDGridCol.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#f7f7f7");
                                        }
                                    }
                                }
                                else if (aChdControl is ListView)
                                {
                                    ListView WebListViewControl = (ListView)aChdControl;
                                    int lIndx;
                                    for (lIndx = 0; lIndx <= WebListViewControl.Columns.Count + -1; lIndx++)
                                    {
                                        ColumnHeader WebCol = WebListViewControl.Columns[lIndx];
                                        WebCol.Width = (int)(WebCol.Width * FWdth);
                                    }
                                }
                                else if (aChdControl.HasChildren)
                                {
                                    // Other containers go to SetSubControlSize, where nested grids
                                    // and list views get the same treatment as here.
                                    try { SetSubControlSize(aChdControl); }
                                    catch (Exception ex) { }
                                }

                                break;
                        }
                    }
                }
            }
            catch (Exception ex) { }
        }

    }
}
