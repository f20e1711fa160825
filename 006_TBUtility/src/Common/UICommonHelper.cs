/*
 * Shared form helpers: copy dictionary texts onto a control tree by control name, close a form,
 * and log then show an unexpected error.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace TBUtility
{
    public static class UICommonHelper
    {
        /// <summary>Sets the text of each control whose name the dictionary holds.</summary>
        public static void ApplyResource(Control control, Dictionary<string, string> texts)
        {
            if (control == null || texts == null)
            {
                return;
            }
            string text;
            // A control whose name the dictionary lacks keeps its designer text.
            if (texts.TryGetValue(control.Name, out text))
            {
                control.Text = text;
            }
            foreach (Control child in control.Controls)
            {
                // Recursion covers nested controls at any depth.
                ApplyResource(child, texts);
            }
        }

        public static void CloseForm(Form form)
        {
            form.Close();
        }

        /// <summary>Logs an unexpected error and shows it.</summary>
        public static void ContextFreeErrorHandle(Exception ex)
        {
            // The log gets the whole exception with its stack trace; the box shows only the
            // message.
            CLog.AppendToFile("Error : " + ex);
            MessageBox.Show(ex.Message, Tally.GlobalVeriable.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
