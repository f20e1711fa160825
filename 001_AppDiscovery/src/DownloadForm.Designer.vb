''' <summary>
''' The designer part of DownloadForm: its controls and their layout. The form's fields and
''' controls are declared in DownloadForm.vb; hlp and lsvFiles are declared here.
''' </summary>
Partial Public NotInheritable Class DownloadForm

    Friend WithEvents hlp As System.Windows.Forms.LinkLabel
    Friend WithEvents lsvFiles As System.Windows.Forms.ListView

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Update = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.List_status = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.lsvFiles = New System.Windows.Forms.ListView()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.hlp = New System.Windows.Forms.LinkLabel()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.bkwstart = New System.ComponentModel.BackgroundWorker()
        Me.PanelTop.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.lbl_Update)
        Me.PanelTop.Controls.Add(Me.Label1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(484, 48)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        '
        'lbl_Update
        '
        Me.lbl_Update.AutoSize = True
        Me.lbl_Update.Location = New System.Drawing.Point(12, 26)
        Me.lbl_Update.Name = "lbl_Update"
        Me.lbl_Update.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblInfo)
        Me.GroupBox1.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.List_status)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(460, 250)
        '
        'Label3 .. Label7
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 18)
        Me.Label3.Name = "Label3"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 36)
        Me.Label4.Name = "Label4"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 18)
        Me.Label5.Name = "Label5"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 36)
        Me.Label6.Name = "Label6"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 54)
        Me.Label7.Name = "Label7"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(8, 74)
        Me.lblInfo.Name = "lblInfo"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 94)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(444, 18)
        '
        'List_status
        '
        Me.List_status.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.List_status.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.List_status.Location = New System.Drawing.Point(8, 120)
        Me.List_status.Name = "List_status"
        Me.List_status.Size = New System.Drawing.Size(444, 122)
        Me.List_status.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 420
        '
        'lsvFiles
        '
        Me.lsvFiles.Location = New System.Drawing.Point(12, 310)
        Me.lsvFiles.Name = "lsvFiles"
        Me.lsvFiles.Size = New System.Drawing.Size(460, 60)
        Me.lsvFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lsvFiles.View = System.Windows.Forms.View.List
        Me.lsvFiles.Visible = False
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.Label2)
        Me.PanelBottom.Controls.Add(Me.hlp)
        Me.PanelBottom.Controls.Add(Me.btn_cancel)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(484, 40)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 12)
        Me.Label2.Name = "Label2"
        '
        'hlp
        '
        Me.hlp.AutoSize = True
        Me.hlp.Location = New System.Drawing.Point(250, 12)
        Me.hlp.Name = "hlp"
        Me.hlp.Text = "Help"
        '
        'btn_cancel
        '
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(392, 7)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 26)
        Me.btn_cancel.Text = "Cancel"
        '
        'bkwstart
        '
        Me.bkwstart.WorkerReportsProgress = True
        '
        'DownloadForm
        '
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(484, 420)
        Me.Controls.Add(Me.lsvFiles)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "DownloadForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
