<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DriveList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim WebBaloonToolTip1 As WebControl.NewCBToolTip = New WebControl.NewCBToolTip
        Me.lbl_Page_Hdr = New System.Windows.Forms.Label
        Me.btn_Cancel = New WebControl.WebButton
        Me.btn_Proceed = New WebControl.WebButton
        Me.lv_drive = New WebControl.WebListView
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lbl_Page_Hdr
        '
        Me.lbl_Page_Hdr.AutoSize = True
        Me.lbl_Page_Hdr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Page_Hdr.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl_Page_Hdr.Location = New System.Drawing.Point(37, 4)
        Me.lbl_Page_Hdr.Name = "lbl_Page_Hdr"
        Me.lbl_Page_Hdr.Size = New System.Drawing.Size(166, 30)
        Me.lbl_Page_Hdr.TabIndex = 7
        Me.lbl_Page_Hdr.Text = "Please Select Drive Name to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Install MySQL Database" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btn_Cancel
        '
        Me.btn_Cancel.cuteColor1 = System.Drawing.Color.LightGray
        Me.btn_Cancel.cuteColor2 = System.Drawing.Color.DarkGray
        Me.btn_Cancel.cuteFont = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Cancel.cuteTransParent1 = 64
        Me.btn_Cancel.cuteTransParent2 = 64
        Me.btn_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Cancel.Location = New System.Drawing.Point(129, 189)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(79, 28)
        Me.btn_Cancel.TabIndex = 6
        Me.btn_Cancel.Text = "         Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Proceed
        '
        Me.btn_Proceed.cuteColor1 = System.Drawing.Color.LightGray
        Me.btn_Proceed.cuteColor2 = System.Drawing.Color.DarkGray
        Me.btn_Proceed.cuteFont = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Proceed.cuteTransParent1 = 64
        Me.btn_Proceed.cuteTransParent2 = 64
        Me.btn_Proceed.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Proceed.Location = New System.Drawing.Point(39, 189)
        Me.btn_Proceed.Name = "btn_Proceed"
        Me.btn_Proceed.Size = New System.Drawing.Size(79, 28)
        Me.btn_Proceed.TabIndex = 5
        Me.btn_Proceed.Text = "      Proceed"
        Me.btn_Proceed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Proceed.UseVisualStyleBackColor = True
        '
        'lv_drive
        '
        WebBaloonToolTip1.BackColor = 0
        WebBaloonToolTip1.Centered = False
        WebBaloonToolTip1.DelayTime = 500
        WebBaloonToolTip1.ForeColor = 0
        WebBaloonToolTip1.Icon = WebControl.NewCBToolTip.ttIconType.ttIconNone
        WebBaloonToolTip1.PopupOnDemand = False
        WebBaloonToolTip1.Style = WebControl.NewCBToolTip.ttStyleEnum.ttStyleBallonTip
        WebBaloonToolTip1.TipFont = Nothing
        WebBaloonToolTip1.TipText = Nothing
        WebBaloonToolTip1.Title = Nothing
        WebBaloonToolTip1.VisibleTime = 5000
        Me.lv_drive.BaloonToolTip = WebBaloonToolTip1
        Me.lv_drive.CheckBoxes = True
        Me.lv_drive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1})
        Me.lv_drive.EditableColumn = 1
        Me.lv_drive.Location = New System.Drawing.Point(17, 40)
        Me.lv_drive.MultiSelect = False
        Me.lv_drive.Name = "lv_drive"
        Me.lv_drive.Size = New System.Drawing.Size(213, 139)
        Me.lv_drive.TabIndex = 4
        Me.lv_drive.TextBox = Nothing
        Me.lv_drive.UseCompatibleStateImageBehavior = False
        Me.lv_drive.View = System.Windows.Forms.View.Details
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Drive"
        Me.columnHeader1.Width = 200
        '
        'frm_DriveList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 221)
        Me.Controls.Add(Me.lbl_Page_Hdr)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Proceed)
        Me.Controls.Add(Me.lv_drive)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_DriveList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drive List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lbl_Page_Hdr As System.Windows.Forms.Label
    Private WithEvents btn_Cancel As WebControl.WebButton
    Private WithEvents btn_Proceed As WebControl.WebButton
    Public WithEvents lv_drive As WebControl.WebListView
    Private WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
End Class
