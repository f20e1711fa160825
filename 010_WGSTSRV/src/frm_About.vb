''' <summary>
''' The About box of the tray menu: the program's name and version.
''' </summary>
Public Class frm_About
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Name As New Label
    Friend WithEvents lbl_Version As New Label
    Friend WithEvents btn_OK As New Button

    Public Sub New()
        ' The title and the bold name label both show ApplicationName.
        Me.Text = "About " & ApplicationName
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(300, 120)
        lbl_Name.SetBounds(12, 15, 276, 20)
        lbl_Name.Font = New Font("Verdana", 10.0!, FontStyle.Bold)
        lbl_Name.Text = ApplicationName
        lbl_Version.SetBounds(12, 45, 276, 20)
        ' The "#0" format prints whole numbers with at least one digit, so 3 and 12 give "Version
        ' 3.12".
        lbl_Version.Text = "Version " & Glb_Pub_RevNo.ToString("#0") & "." & Glb_Pub_TokenNo.ToString("#0")
        btn_OK.SetBounds(206, 82, 82, 26)
        btn_OK.Text = "OK"
        ' With the button's DialogResult set, a click closes the box when it is shown modally,
        ' without any Click handler.
        btn_OK.DialogResult = DialogResult.OK
        Me.AcceptButton = btn_OK
        Me.Controls.AddRange(New Control() {lbl_Name, lbl_Version, btn_OK})
    End Sub
End Class
