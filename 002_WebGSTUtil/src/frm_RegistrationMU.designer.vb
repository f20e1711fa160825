<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_RegistrationMU
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim WebBaloonTTip1 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip2 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip3 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip4 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip5 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip6 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip7 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim WebBaloonTTip8 As WebGSTUtil.WebBaloonTTip = New WebGSTUtil.WebBaloonTTip()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_RegistrationMU))
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_checkold = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_Noofclients = New WebGSTUtil.WebTextBox()
        Me.txt_RegID = New WebGSTUtil.WebTextBox()
        Me.txt_ACT3 = New WebGSTUtil.WebTextBox()
        Me.txt_ACT2 = New WebGSTUtil.WebTextBox()
        Me.txt_ACT1 = New WebGSTUtil.WebTextBox()
        Me.txt_CDKey3 = New WebGSTUtil.WebTextBox()
        Me.txt_CDKey2 = New WebGSTUtil.WebTextBox()
        Me.txt_CDKey1 = New WebGSTUtil.WebTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Close
        '
        Me.btn_Close.BackColor = System.Drawing.Color.BurlyWood
        Me.btn_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Close.ForeColor = System.Drawing.Color.Navy
        Me.btn_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Close.Location = New System.Drawing.Point(620, 439)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(122, 41)
        Me.btn_Close.TabIndex = 53
        Me.btn_Close.Text = "Close"
        Me.btn_Close.UseVisualStyleBackColor = False
        '
        'btn_OK
        '
        Me.btn_OK.BackColor = System.Drawing.Color.BurlyWood
        Me.btn_OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.ForeColor = System.Drawing.Color.Navy
        Me.btn_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_OK.Location = New System.Drawing.Point(485, 439)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(122, 41)
        Me.btn_OK.TabIndex = 52
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(22, 399)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 24)
        Me.Label7.TabIndex = 98
        Me.Label7.Tag = "caption"
        Me.Label7.Text = "Activation :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(22, 352)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 24)
        Me.Label8.TabIndex = 99
        Me.Label8.Tag = "caption"
        Me.Label8.Text = "CDKey :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(22, 265)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 24)
        Me.Label9.TabIndex = 100
        Me.Label9.Tag = "caption"
        Me.Label9.Text = "Computer :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 24)
        Me.Label1.TabIndex = 51
        Me.Label1.Tag = "caption"
        Me.Label1.Text = "Registration ID :"
        '
        'btn_checkold
        '
        Me.btn_checkold.BackColor = System.Drawing.Color.BurlyWood
        Me.btn_checkold.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_checkold.ForeColor = System.Drawing.Color.Navy
        Me.btn_checkold.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_checkold.Location = New System.Drawing.Point(380, 439)
        Me.btn_checkold.Name = "btn_checkold"
        Me.btn_checkold.Size = New System.Drawing.Size(98, 41)
        Me.btn_checkold.TabIndex = 140
        Me.btn_checkold.Text = "Check"
        Me.btn_checkold.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(22, 447)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(132, 24)
        Me.Label12.TabIndex = 144
        Me.Label12.Tag = "caption"
        Me.Label12.Text = "No of clients :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(22, 95)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(206, 24)
        Me.Label11.TabIndex = 145
        Me.Label11.Tag = "caption"
        Me.Label11.Text = "Network Technician :"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.Color.Navy
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.LinkVisited = True
        Me.LinkLabel1.Location = New System.Drawing.Point(856, 68)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(309, 25)
        Me.LinkLabel1.TabIndex = 149
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click Here for Offline Code"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label23.Location = New System.Drawing.Point(856, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(168, 32)
        Me.Label23.TabIndex = 150
        Me.Label23.Text = "Online-Code"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label10.Location = New System.Drawing.Point(1200, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(168, 32)
        Me.Label10.TabIndex = 164
        Me.Label10.Text = "Online-Code"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.WebGSTUtil.My.Resources.Resources.path2389
        Me.PictureBox1.Location = New System.Drawing.Point(11, 240)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1575, 15)
        Me.PictureBox1.TabIndex = 153
        Me.PictureBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(12, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(329, 29)
        Me.Label15.TabIndex = 154
        Me.Label15.Tag = "caption"
        Me.Label15.Text = "E-mode Header Information"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.BurlyWood
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Location = New System.Drawing.Point(11, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1572, 105)
        Me.Panel1.TabIndex = 155
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(1200, 70)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 24)
        Me.Label19.TabIndex = 166
        Me.Label19.Text = "Copy from"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(1058, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(28, 34)
        Me.Label16.TabIndex = 157
        Me.Label16.Tag = "caption"
        Me.Label16.Text = "-"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(3, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(123, 24)
        Me.Label14.TabIndex = 160
        Me.Label14.Tag = "caption"
        Me.Label14.Text = "For Client 1 :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(1074, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 24)
        Me.Label6.TabIndex = 162
        Me.Label6.Tag = "caption"
        Me.Label6.Text = "For Client 3 :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(382, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 24)
        Me.Label4.TabIndex = 163
        Me.Label4.Text = "Copy from"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(852, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 24)
        Me.Label18.TabIndex = 165
        Me.Label18.Text = "Copy from"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(578, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 34)
        Me.Label2.TabIndex = 158
        Me.Label2.Tag = "caption"
        Me.Label2.Text = "-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(1056, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 34)
        Me.Label3.TabIndex = 159
        Me.Label3.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(587, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 24)
        Me.Label5.TabIndex = 161
        Me.Label5.Text = "For Client 2 :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(212, 24)
        Me.Label13.TabIndex = 152
        Me.Label13.Text = "Multiuser (Gold Mine) "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(578, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(28, 34)
        Me.Label17.TabIndex = 156
        Me.Label17.Text = "-"
        '
        'txt_Noofclients
        '
        Me.txt_Noofclients.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_Noofclients.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip1.AutoCloseDelay = 1000
        WebBaloonTTip1.AutoCloseEnabled = True
        WebBaloonTTip1.BorderWidth = 1
        WebBaloonTTip1.CornerRadius = 5
        WebBaloonTTip1.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip1.KeepBaloonTTipContent = True
        WebBaloonTTip1.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip1.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip1.Title = Nothing
        WebBaloonTTip1.TitleImage = Nothing
        WebBaloonTTip1.Width = 200
        Me.txt_Noofclients.BaloonTTip = WebBaloonTTip1
        Me.txt_Noofclients.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Noofclients.ContextMenuVisible = True
        Me.txt_Noofclients.DecimalPlaces = CType(0, Short)
        Me.txt_Noofclients.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_Noofclients.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_Noofclients.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Noofclients.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_Noofclients.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_Noofclients.ForeColor = System.Drawing.Color.Black
        Me.txt_Noofclients.Image = Nothing
        Me.txt_Noofclients.Location = New System.Drawing.Point(150, 436)
        Me.txt_Noofclients.Maximum = 255.0R
        Me.txt_Noofclients.MaxLength = 3
        Me.txt_Noofclients.Minimum = 0.0R
        Me.txt_Noofclients.Name = "txt_Noofclients"
        Me.txt_Noofclients.ScaleDigits = 0
        Me.txt_Noofclients.Size = New System.Drawing.Size(177, 35)
        Me.txt_Noofclients.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_Noofclients.TabIndex = 105
        Me.txt_Noofclients.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_Noofclients.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_Noofclients.TipDelay = 1000
        Me.txt_Noofclients.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_Noofclients.TipForeColor = System.Drawing.Color.Black
        Me.txt_Noofclients.TipWidth = 200
        '
        'txt_RegID
        '
        Me.txt_RegID.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_RegID.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip2.AutoCloseDelay = 1000
        WebBaloonTTip2.AutoCloseEnabled = True
        WebBaloonTTip2.BorderWidth = 1
        WebBaloonTTip2.CornerRadius = 5
        WebBaloonTTip2.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip2.KeepBaloonTTipContent = True
        WebBaloonTTip2.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip2.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip2.Title = Nothing
        WebBaloonTTip2.TitleImage = Nothing
        WebBaloonTTip2.Width = 200
        Me.txt_RegID.BaloonTTip = WebBaloonTTip2
        Me.txt_RegID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_RegID.ContextMenuVisible = True
        Me.txt_RegID.DecimalPlaces = CType(0, Short)
        Me.txt_RegID.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_RegID.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_RegID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_RegID.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_RegID.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_RegID.ForeColor = System.Drawing.Color.Black
        Me.txt_RegID.Image = Nothing
        Me.txt_RegID.Location = New System.Drawing.Point(180, 48)
        Me.txt_RegID.Maximum = 2147483647.0R
        Me.txt_RegID.Minimum = -2147483647.0R
        Me.txt_RegID.Name = "txt_RegID"
        Me.txt_RegID.ReadOnly = True
        Me.txt_RegID.ScaleDigits = 0
        Me.txt_RegID.Size = New System.Drawing.Size(416, 35)
        Me.txt_RegID.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_RegID.TabIndex = 102
        Me.txt_RegID.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_RegID.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_RegID.TipDelay = 1000
        Me.txt_RegID.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_RegID.TipForeColor = System.Drawing.Color.Black
        Me.txt_RegID.TipWidth = 200
        '
        'txt_ACT3
        '
        Me.txt_ACT3.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_ACT3.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip3.AutoCloseDelay = 1000
        WebBaloonTTip3.AutoCloseEnabled = True
        WebBaloonTTip3.BorderWidth = 1
        WebBaloonTTip3.CornerRadius = 5
        WebBaloonTTip3.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip3.KeepBaloonTTipContent = True
        WebBaloonTTip3.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip3.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip3.Title = Nothing
        WebBaloonTTip3.TitleImage = Nothing
        WebBaloonTTip3.Width = 200
        Me.txt_ACT3.BaloonTTip = WebBaloonTTip3
        Me.txt_ACT3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_ACT3.ContextMenuVisible = True
        Me.txt_ACT3.DecimalPlaces = CType(0, Short)
        Me.txt_ACT3.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_ACT3.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_ACT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ACT3.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_ACT3.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_ACT3.ForeColor = System.Drawing.Color.Black
        Me.txt_ACT3.Image = Nothing
        Me.txt_ACT3.Location = New System.Drawing.Point(1106, 388)
        Me.txt_ACT3.Maximum = 2147483647.0R
        Me.txt_ACT3.MaxLength = 5
        Me.txt_ACT3.Minimum = -2147483647.0R
        Me.txt_ACT3.Name = "txt_ACT3"
        Me.txt_ACT3.ScaleDigits = 0
        Me.txt_ACT3.Size = New System.Drawing.Size(416, 35)
        Me.txt_ACT3.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_ACT3.TabIndex = 5
        Me.txt_ACT3.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_ACT3.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_ACT3.TipDelay = 1000
        Me.txt_ACT3.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_ACT3.TipForeColor = System.Drawing.Color.Black
        Me.txt_ACT3.TipWidth = 200
        '
        'txt_ACT2
        '
        Me.txt_ACT2.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_ACT2.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip4.AutoCloseDelay = 1000
        WebBaloonTTip4.AutoCloseEnabled = True
        WebBaloonTTip4.BorderWidth = 1
        WebBaloonTTip4.CornerRadius = 5
        WebBaloonTTip4.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip4.KeepBaloonTTipContent = True
        WebBaloonTTip4.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip4.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip4.Title = Nothing
        WebBaloonTTip4.TitleImage = Nothing
        WebBaloonTTip4.Width = 200
        Me.txt_ACT2.BaloonTTip = WebBaloonTTip4
        Me.txt_ACT2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_ACT2.ContextMenuVisible = True
        Me.txt_ACT2.DecimalPlaces = CType(0, Short)
        Me.txt_ACT2.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_ACT2.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_ACT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ACT2.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_ACT2.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_ACT2.ForeColor = System.Drawing.Color.Black
        Me.txt_ACT2.Image = Nothing
        Me.txt_ACT2.Location = New System.Drawing.Point(628, 388)
        Me.txt_ACT2.Maximum = 2147483647.0R
        Me.txt_ACT2.MaxLength = 5
        Me.txt_ACT2.Minimum = -2147483647.0R
        Me.txt_ACT2.Name = "txt_ACT2"
        Me.txt_ACT2.ScaleDigits = 0
        Me.txt_ACT2.Size = New System.Drawing.Size(419, 35)
        Me.txt_ACT2.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_ACT2.TabIndex = 4
        Me.txt_ACT2.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_ACT2.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_ACT2.TipDelay = 1000
        Me.txt_ACT2.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_ACT2.TipForeColor = System.Drawing.Color.Black
        Me.txt_ACT2.TipWidth = 200
        '
        'txt_ACT1
        '
        Me.txt_ACT1.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_ACT1.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip5.AutoCloseDelay = 1000
        WebBaloonTTip5.AutoCloseEnabled = True
        WebBaloonTTip5.BorderWidth = 1
        WebBaloonTTip5.CornerRadius = 5
        WebBaloonTTip5.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip5.KeepBaloonTTipContent = True
        WebBaloonTTip5.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip5.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip5.Title = Nothing
        WebBaloonTTip5.TitleImage = Nothing
        WebBaloonTTip5.Width = 200
        Me.txt_ACT1.BaloonTTip = WebBaloonTTip5
        Me.txt_ACT1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_ACT1.ContextMenuVisible = True
        Me.txt_ACT1.DecimalPlaces = CType(0, Short)
        Me.txt_ACT1.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_ACT1.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_ACT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ACT1.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_ACT1.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_ACT1.ForeColor = System.Drawing.Color.Black
        Me.txt_ACT1.Image = Nothing
        Me.txt_ACT1.Location = New System.Drawing.Point(152, 388)
        Me.txt_ACT1.Maximum = 2147483647.0R
        Me.txt_ACT1.MaxLength = 5
        Me.txt_ACT1.Minimum = -2147483647.0R
        Me.txt_ACT1.Name = "txt_ACT1"
        Me.txt_ACT1.ScaleDigits = 0
        Me.txt_ACT1.Size = New System.Drawing.Size(416, 35)
        Me.txt_ACT1.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_ACT1.TabIndex = 3
        Me.txt_ACT1.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_ACT1.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_ACT1.TipDelay = 1000
        Me.txt_ACT1.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_ACT1.TipForeColor = System.Drawing.Color.Black
        Me.txt_ACT1.TipWidth = 200
        '
        'txt_CDKey3
        '
        Me.txt_CDKey3.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey3.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip6.AutoCloseDelay = 1000
        WebBaloonTTip6.AutoCloseEnabled = True
        WebBaloonTTip6.BorderWidth = 1
        WebBaloonTTip6.CornerRadius = 5
        WebBaloonTTip6.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip6.KeepBaloonTTipContent = True
        WebBaloonTTip6.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip6.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip6.Title = Nothing
        WebBaloonTTip6.TitleImage = Nothing
        WebBaloonTTip6.Width = 200
        Me.txt_CDKey3.BaloonTTip = WebBaloonTTip6
        Me.txt_CDKey3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_CDKey3.ContextMenuVisible = True
        Me.txt_CDKey3.DecimalPlaces = CType(0, Short)
        Me.txt_CDKey3.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey3.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_CDKey3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CDKey3.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_CDKey3.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey3.ForeColor = System.Drawing.Color.Black
        Me.txt_CDKey3.Image = Nothing
        Me.txt_CDKey3.Location = New System.Drawing.Point(1106, 340)
        Me.txt_CDKey3.Maximum = 2147483647.0R
        Me.txt_CDKey3.MaxLength = 5
        Me.txt_CDKey3.Minimum = -2147483647.0R
        Me.txt_CDKey3.Name = "txt_CDKey3"
        Me.txt_CDKey3.ScaleDigits = 0
        Me.txt_CDKey3.Size = New System.Drawing.Size(416, 35)
        Me.txt_CDKey3.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_CDKey3.TabIndex = 2
        Me.txt_CDKey3.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_CDKey3.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_CDKey3.TipDelay = 1000
        Me.txt_CDKey3.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_CDKey3.TipForeColor = System.Drawing.Color.Black
        Me.txt_CDKey3.TipWidth = 200
        '
        'txt_CDKey2
        '
        Me.txt_CDKey2.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey2.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip7.AutoCloseDelay = 1000
        WebBaloonTTip7.AutoCloseEnabled = True
        WebBaloonTTip7.BorderWidth = 1
        WebBaloonTTip7.CornerRadius = 5
        WebBaloonTTip7.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip7.KeepBaloonTTipContent = True
        WebBaloonTTip7.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip7.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip7.Title = Nothing
        WebBaloonTTip7.TitleImage = Nothing
        WebBaloonTTip7.Width = 200
        Me.txt_CDKey2.BaloonTTip = WebBaloonTTip7
        Me.txt_CDKey2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_CDKey2.ContextMenuVisible = True
        Me.txt_CDKey2.DecimalPlaces = CType(0, Short)
        Me.txt_CDKey2.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey2.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_CDKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CDKey2.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_CDKey2.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey2.ForeColor = System.Drawing.Color.Black
        Me.txt_CDKey2.Image = Nothing
        Me.txt_CDKey2.Location = New System.Drawing.Point(628, 340)
        Me.txt_CDKey2.Maximum = 2147483647.0R
        Me.txt_CDKey2.MaxLength = 5
        Me.txt_CDKey2.Minimum = -2147483647.0R
        Me.txt_CDKey2.Name = "txt_CDKey2"
        Me.txt_CDKey2.ScaleDigits = 0
        Me.txt_CDKey2.Size = New System.Drawing.Size(419, 35)
        Me.txt_CDKey2.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_CDKey2.TabIndex = 1
        Me.txt_CDKey2.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_CDKey2.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_CDKey2.TipDelay = 1000
        Me.txt_CDKey2.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_CDKey2.TipForeColor = System.Drawing.Color.Black
        Me.txt_CDKey2.TipWidth = 200
        '
        'txt_CDKey1
        '
        Me.txt_CDKey1.ActiveBackColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey1.BackColor = System.Drawing.Color.LightYellow
        WebBaloonTTip8.AutoCloseDelay = 1000
        WebBaloonTTip8.AutoCloseEnabled = True
        WebBaloonTTip8.BorderWidth = 1
        WebBaloonTTip8.CornerRadius = 5
        WebBaloonTTip8.IconType = WebGSTUtil.WebBaloonTTip.IconTypeEnum.Not_specified
        WebBaloonTTip8.KeepBaloonTTipContent = True
        WebBaloonTTip8.Style = WebGSTUtil.WebBaloonTTip.StyleEnum.BalloonTooltip
        WebBaloonTTip8.TextFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        WebBaloonTTip8.Title = Nothing
        WebBaloonTTip8.TitleImage = Nothing
        WebBaloonTTip8.Width = 200
        Me.txt_CDKey1.BaloonTTip = WebBaloonTTip8
        Me.txt_CDKey1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_CDKey1.ContextMenuVisible = True
        Me.txt_CDKey1.DecimalPlaces = CType(0, Short)
        Me.txt_CDKey1.DisabledBackColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey1.DisabledForeColor = System.Drawing.Color.Black
        Me.txt_CDKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CDKey1.FocusBorderColor = System.Drawing.Color.Black
        Me.txt_CDKey1.FocusColor = System.Drawing.Color.LightYellow
        Me.txt_CDKey1.ForeColor = System.Drawing.Color.Black
        Me.txt_CDKey1.Image = Nothing
        Me.txt_CDKey1.Location = New System.Drawing.Point(152, 340)
        Me.txt_CDKey1.Maximum = 2147483647.0R
        Me.txt_CDKey1.MaxLength = 5
        Me.txt_CDKey1.Minimum = -2147483647.0R
        Me.txt_CDKey1.Name = "txt_CDKey1"
        Me.txt_CDKey1.ScaleDigits = 0
        Me.txt_CDKey1.Size = New System.Drawing.Size(416, 35)
        Me.txt_CDKey1.StringCase = WebGSTUtil.WebString.StringCase.Upper
        Me.txt_CDKey1.TabIndex = 0
        Me.txt_CDKey1.Text_Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_CDKey1.Text_Weekde = WebGSTUtil.WebDate.WeekDayBitFlag.NotDefine
        Me.txt_CDKey1.TipDelay = 1000
        Me.txt_CDKey1.TipFont = New System.Drawing.Font("Comic Sans MS", 9.75!)
        Me.txt_CDKey1.TipForeColor = System.Drawing.Color.Black
        Me.txt_CDKey1.TipWidth = 200
        '
        'frm_RegistrationMU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(1597, 492)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btn_checkold)
        Me.Controls.Add(Me.txt_Noofclients)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_RegID)
        Me.Controls.Add(Me.txt_ACT3)
        Me.Controls.Add(Me.txt_ACT2)
        Me.Controls.Add(Me.txt_ACT1)
        Me.Controls.Add(Me.txt_CDKey3)
        Me.Controls.Add(Me.txt_CDKey2)
        Me.Controls.Add(Me.txt_CDKey1)
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("material_bank_32.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_RegistrationMU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multi User Registration Information (GS1)"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents txt_CDKey1 As WebGSTUtil.WebTextBox
    Friend WithEvents txt_CDKey2 As WebGSTUtil.WebTextBox
    Friend WithEvents txt_CDKey3 As WebGSTUtil.WebTextBox
    Friend WithEvents txt_ACT1 As WebGSTUtil.WebTextBox
    Friend WithEvents txt_ACT2 As WebGSTUtil.WebTextBox
    Friend WithEvents txt_ACT3 As WebGSTUtil.WebTextBox
    Friend WithEvents txt_RegID As WebGSTUtil.WebTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Noofclients As WebGSTUtil.WebTextBox
    Friend WithEvents btn_checkold As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
