Imports System.IO
Imports System.Xml

Namespace WGST

    ''' <summary>
    ''' The database-type dialog of the client program: MS SQL Server or MySQL, and the MySQL
    ''' server's address. CreateDatabaseType writes the choice to Config\DatabaseConfig.xml, the
    ''' file frm_Splash.tmr_start_Tick reads (DatabaseConfig/DatabaseType "1" = MS SQL, "2" = MySQL,
    ''' DatabaseConfig/MYSQLString/SystemIp).
    ''' </summary>
    Public Class frm_DatabaseType
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' rbn_Sql and rbn_MySql share the form as their container, so checking one unchecks the
        ''' other. CreateDatabaseType reads only rbn_Sql.Checked, so every state where it is
        ''' unchecked is written as MySQL.
        ''' </summary>
        Public WithEvents rbn_Sql As New RadioButton
        Public WithEvents rbn_MySql As New RadioButton
        Public WithEvents txt_serverIP As New TextBox
        Friend WithEvents lbl_serverIP As New Label
        Friend WithEvents btn_OK As New Button
        Private _option As Integer

        Public Sub New()
            Me.Text = "Database Type"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            ' With no control box the title bar has no close button, which leaves OK as the
            ' visible way to end the dialog.
            Me.ControlBox = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(300, 150)
            rbn_Sql.SetBounds(15, 15, 270, 22)
            rbn_Sql.Text = "MS SQL Server"
            rbn_MySql.SetBounds(15, 40, 270, 22)
            rbn_MySql.Text = "MySQL"
            ' Setting Checked here raises rbn_MySql_CheckedChanged, so the address box starts
            ' enabled; picking MS SQL later disables it.
            rbn_MySql.Checked = True
            lbl_serverIP.SetBounds(15, 72, 110, 20)
            lbl_serverIP.Text = "MySQL Server"
            txt_serverIP.SetBounds(130, 70, 155, 22)
            ' "localhost" is prefilled so that OK passes the empty-server check without any
            ' typing.
            txt_serverIP.Text = "localhost"
            btn_OK.SetBounds(203, 112, 82, 26)
            btn_OK.Text = "OK"
            ' Enter in the address box clicks OK, so it runs the same check as a mouse click.
            Me.AcceptButton = btn_OK
            Me.Controls.AddRange(New Control() {rbn_Sql, rbn_MySql, lbl_serverIP, txt_serverIP, btn_OK})
        End Sub

        Public Sub SendOption(ByVal OpenType As Integer)
            _option = OpenType
        End Sub

        ''' <summary>
        ''' A disabled box keeps its text, but CreateDatabaseType writes that text only when MySQL
        ''' is chosen.
        ''' </summary>
        Private Sub rbn_MySql_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbn_MySql.CheckedChanged
            txt_serverIP.Enabled = rbn_MySql.Checked
        End Sub

        Private Sub btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
            ' The address is trimmed before the length test, so "   " counts as empty. The message
            ' is shown, the box gets focus, the dialog stays open and no file is written.
            If rbn_MySql.Checked AndAlso txt_serverIP.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter the MySQL server.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_serverIP.Focus()
                Exit Sub
            End If
            ' The file is written before DialogResult is set, so a caller that sees OK finds the
            ' config already saved.
            CreateDatabaseType()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        ''' <summary>Writes the chosen type (and the MySQL server) to Config\DatabaseConfig.xml.</summary>
        Public Sub CreateDatabaseType()
            ' The folder is found from Application.StartupPath, the program folder, not from the
            ' working directory.
            Dim configFolder As String = Path.Combine(Application.StartupPath, "Config")
            If Not Directory.Exists(configFolder) Then Directory.CreateDirectory(configFolder)
            ' A new document is built each time and Save replaces any existing file, so nothing
            ' else in an earlier DatabaseConfig.xml survives.
            Dim doc As New XmlDocument
            Dim root As XmlElement = doc.CreateElement("DatabaseConfig")
            doc.AppendChild(root)
            Dim dbType As XmlElement = doc.CreateElement("DatabaseType")
            dbType.InnerText = If(rbn_Sql.Checked, "1", "2")
            root.AppendChild(dbType)
            ' For MS SQL the file holds only DatabaseType "1" and no MYSQLString element. For
            ' MySQL with " db1 " typed, it holds DatabaseType "2" and MYSQLString/SystemIp "db1".
            If Not rbn_Sql.Checked Then
                Dim mysql As XmlElement = doc.CreateElement("MYSQLString")
                Dim systemIp As XmlElement = doc.CreateElement("SystemIp")
                systemIp.InnerText = txt_serverIP.Text.Trim
                mysql.AppendChild(systemIp)
                root.AppendChild(mysql)
            End If
            doc.Save(Path.Combine(configFolder, "DatabaseConfig.xml"))
        End Sub
    End Class
End Namespace
