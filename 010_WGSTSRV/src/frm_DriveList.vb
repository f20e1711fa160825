' Lists the machine's fixed drives by letter, lets the user check one, and on Proceed writes that
' letter into MySqlPathDriveWGST.xml under the Config folder of the startup path. Load fills the
' list, and ItemCheck keeps at most one item checked. Proceed records the letter in the public
' drive field and closes the form with OK. Cancel and Escape close it without setting OK, so a
' caller should read drive only after an OK result.
Imports System.IO
Imports System.Windows.Forms
Public Class frm_DriveList
    ''' <summary>
    ''' Stays empty until Proceed finds a checked item, and is then the upper-case drive letter.
    ''' </summary>
    Public drive As String = ""

    Sub sendOption()

    End Sub

    Private Sub btn_Proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Proceed.Click
        Try
            ' The old file is removed first only when a drive is checked, so Proceed with nothing
            ' checked keeps the existing config file.
            If lv_drive.CheckedItems.Count > 0 AndAlso System.IO.File.Exists(Application.StartupPath & "\\Config\\MySqlPathDriveWGST.xml") Then
                System.IO.File.Delete(Application.StartupPath & "\\Config\\MySqlPathDriveWGST.xml")
            End If
            If lv_drive.CheckedItems.Count > 0 Then
                ' ItemCheck leaves one item checked, so this normally writes the file once; if
                ' several were checked, each pass overwrites it and the last one wins.
                For Each lv_item As ListViewItem In lv_drive.CheckedItems()
                    If lv_item.Checked Then
                        drive = lv_item.SubItems(0).Text.ToUpper()
                        Dim data As String = "<WEBEGST>" & Environment.NewLine
                        ' Tag holds the letter set in Load, so drive C gives "<MYSQL>C</MYSQL>"
                        ' between the WEBEGST tags.
                        data = data + "<MYSQL>" + lv_item.Tag + "</MYSQL>" + Environment.NewLine
                        data += "</WEBEGST>"
                        Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\\Config\\MySqlPathDriveWGST.xml")
                        sw.Write(data)
                        sw.Close()
                        sw.Dispose()
                    End If
                Next
            End If

            ' An empty drive means no item was checked, so the form stays open.
            If drive.Trim.Length > 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

            If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
                MessageBox.Show("Please select drive to install database", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub frm_DriveList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frm_DriveList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim allDrives As DriveInfo() = DriveInfo.GetDrives()
        For Each drive As DriveInfo In allDrives
            ' Every other DriveType is excluded, so only Fixed drives are listed.
            If Not (drive.DriveType = DriveType.CDRom Or drive.DriveType = DriveType.Network Or drive.DriveType = DriveType.NoRootDirectory Or drive.DriveType = DriveType.Ram Or drive.DriveType = DriveType.Removable Or drive.DriveType = DriveType.Unknown) Then
                Dim lv_item As New ListViewItem
                ' Drive names look like "C:\", so the first character gives the letter "C".
                lv_item = Me.lv_drive.Items.Add(drive.Name.ToUpper.Substring(0, 1))
                lv_item.Tag = drive.Name.ToUpper.Substring(0, 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the clicked item's new state is applied, so unchecking every other
    ''' item leaves only the clicked one checked.
    ''' </summary>
    Private Sub lv_drive_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lv_drive.ItemCheck
        For Each lv As ListViewItem In Me.lv_drive.Items()
            If lv.Index <> e.Index Then
                If lv.Checked Then
                    lv.Checked = False
                End If
            End If
        Next
    End Sub
End Class
