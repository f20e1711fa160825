<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculator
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

    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents Digit7Button As System.Windows.Forms.Button
    Friend WithEvents Digit8Button As System.Windows.Forms.Button
    Friend WithEvents Digit9Button As System.Windows.Forms.Button
    Friend WithEvents cDiv As System.Windows.Forms.Button
    Friend WithEvents cMul As System.Windows.Forms.Button
    Friend WithEvents Digit5Button As System.Windows.Forms.Button
    Friend WithEvents Digit6Button As System.Windows.Forms.Button
    Friend WithEvents Digit4Button As System.Windows.Forms.Button
    Friend WithEvents Digit1Button As System.Windows.Forms.Button
    Friend WithEvents cSub As System.Windows.Forms.Button
    Friend WithEvents Digit2Button As System.Windows.Forms.Button
    Friend WithEvents Digit3Button As System.Windows.Forms.Button
    Friend WithEvents cDot As System.Windows.Forms.Button
    Friend WithEvents cPlus As System.Windows.Forms.Button
    Friend WithEvents Digit0Button As System.Windows.Forms.Button
    Friend WithEvents PercentButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtData = New System.Windows.Forms.TextBox
        Me.Digit7Button = New System.Windows.Forms.Button
        Me.Digit8Button = New System.Windows.Forms.Button
        Me.Digit9Button = New System.Windows.Forms.Button
        Me.cDiv = New System.Windows.Forms.Button
        Me.cMul = New System.Windows.Forms.Button
        Me.Digit5Button = New System.Windows.Forms.Button
        Me.Digit6Button = New System.Windows.Forms.Button
        Me.Digit4Button = New System.Windows.Forms.Button
        Me.Digit1Button = New System.Windows.Forms.Button
        Me.cSub = New System.Windows.Forms.Button
        Me.Digit2Button = New System.Windows.Forms.Button
        Me.Digit3Button = New System.Windows.Forms.Button
        Me.cDot = New System.Windows.Forms.Button
        Me.cPlus = New System.Windows.Forms.Button
        Me.Digit0Button = New System.Windows.Forms.Button
        Me.PercentButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtData
        '
        Me.txtData.BackColor = System.Drawing.Color.White
        Me.txtData.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtData.MaxLength = 20
        Me.txtData.Name = "txtData"
        Me.txtData.ReadOnly = True
        Me.txtData.Size = New System.Drawing.Size(208, 20)
        Me.txtData.TabIndex = 0
        Me.txtData.TabStop = False
        Me.txtData.Text = ""
        Me.txtData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Digit7Button
        '
        Me.Digit7Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit7Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit7Button.Location = New System.Drawing.Point(0, 26)
        Me.Digit7Button.Name = "Digit7Button"
        Me.Digit7Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit7Button.TabIndex = 1
        Me.Digit7Button.TabStop = False
        Me.Digit7Button.Text = "7"
        '
        'Digit8Button
        '
        Me.Digit8Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit8Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit8Button.Location = New System.Drawing.Point(52, 26)
        Me.Digit8Button.Name = "Digit8Button"
        Me.Digit8Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit8Button.TabIndex = 2
        Me.Digit8Button.TabStop = False
        Me.Digit8Button.Text = "8"
        '
        'Digit9Button
        '
        Me.Digit9Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit9Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit9Button.Location = New System.Drawing.Point(104, 26)
        Me.Digit9Button.Name = "Digit9Button"
        Me.Digit9Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit9Button.TabIndex = 3
        Me.Digit9Button.TabStop = False
        Me.Digit9Button.Text = "9"
        '
        'cDiv
        '
        Me.cDiv.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cDiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cDiv.Location = New System.Drawing.Point(156, 26)
        Me.cDiv.Name = "cDiv"
        Me.cDiv.Size = New System.Drawing.Size(52, 36)
        Me.cDiv.TabIndex = 4
        Me.cDiv.TabStop = False
        Me.cDiv.Text = "/"
        '
        'cMul
        '
        Me.cMul.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cMul.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cMul.Location = New System.Drawing.Point(156, 62)
        Me.cMul.Name = "cMul"
        Me.cMul.Size = New System.Drawing.Size(52, 36)
        Me.cMul.TabIndex = 5
        Me.cMul.TabStop = False
        Me.cMul.Text = "*"
        '
        'Digit5Button
        '
        Me.Digit5Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit5Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit5Button.Location = New System.Drawing.Point(52, 62)
        Me.Digit5Button.Name = "Digit5Button"
        Me.Digit5Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit5Button.TabIndex = 6
        Me.Digit5Button.TabStop = False
        Me.Digit5Button.Text = "5"
        '
        'Digit6Button
        '
        Me.Digit6Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit6Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit6Button.Location = New System.Drawing.Point(104, 62)
        Me.Digit6Button.Name = "Digit6Button"
        Me.Digit6Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit6Button.TabIndex = 7
        Me.Digit6Button.TabStop = False
        Me.Digit6Button.Text = "6"
        '
        'Digit4Button
        '
        Me.Digit4Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit4Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit4Button.Location = New System.Drawing.Point(0, 62)
        Me.Digit4Button.Name = "Digit4Button"
        Me.Digit4Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit4Button.TabIndex = 8
        Me.Digit4Button.TabStop = False
        Me.Digit4Button.Text = "4"
        '
        'Digit1Button
        '
        Me.Digit1Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit1Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit1Button.Location = New System.Drawing.Point(0, 98)
        Me.Digit1Button.Name = "Digit1Button"
        Me.Digit1Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit1Button.TabIndex = 9
        Me.Digit1Button.TabStop = False
        Me.Digit1Button.Text = "1"
        '
        'cSub
        '
        Me.cSub.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSub.Location = New System.Drawing.Point(156, 98)
        Me.cSub.Name = "cSub"
        Me.cSub.Size = New System.Drawing.Size(52, 36)
        Me.cSub.TabIndex = 10
        Me.cSub.TabStop = False
        Me.cSub.Text = "-"
        '
        'Digit2Button
        '
        Me.Digit2Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit2Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit2Button.Location = New System.Drawing.Point(52, 98)
        Me.Digit2Button.Name = "Digit2Button"
        Me.Digit2Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit2Button.TabIndex = 11
        Me.Digit2Button.TabStop = False
        Me.Digit2Button.Text = "2"
        '
        'Digit3Button
        '
        Me.Digit3Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit3Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit3Button.Location = New System.Drawing.Point(104, 98)
        Me.Digit3Button.Name = "Digit3Button"
        Me.Digit3Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit3Button.TabIndex = 12
        Me.Digit3Button.TabStop = False
        Me.Digit3Button.Text = "3"
        '
        'cDot
        '
        Me.cDot.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cDot.Location = New System.Drawing.Point(52, 134)
        Me.cDot.Name = "cDot"
        Me.cDot.Size = New System.Drawing.Size(52, 36)
        Me.cDot.TabIndex = 13
        Me.cDot.TabStop = False
        Me.cDot.Text = "."
        '
        'cPlus
        '
        Me.cPlus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPlus.Location = New System.Drawing.Point(156, 134)
        Me.cPlus.Name = "cPlus"
        Me.cPlus.Size = New System.Drawing.Size(52, 36)
        Me.cPlus.TabIndex = 14
        Me.cPlus.TabStop = False
        Me.cPlus.Text = "+"
        '
        'Digit0Button
        '
        Me.Digit0Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Digit0Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Digit0Button.Location = New System.Drawing.Point(0, 134)
        Me.Digit0Button.Name = "Digit0Button"
        Me.Digit0Button.Size = New System.Drawing.Size(52, 36)
        Me.Digit0Button.TabIndex = 15
        Me.Digit0Button.TabStop = False
        Me.Digit0Button.Text = "0"
        '
        'PercentButton
        '
        Me.PercentButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PercentButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentButton.Location = New System.Drawing.Point(104, 134)
        Me.PercentButton.Name = "PercentButton"
        Me.PercentButton.Size = New System.Drawing.Size(52, 36)
        Me.PercentButton.TabIndex = 16
        Me.PercentButton.TabStop = False
        Me.PercentButton.Text = "%"
        '
        'frmCalculator
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(208, 170)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Digit7Button, Me.txtData, Me.Digit8Button, Me.Digit9Button, Me.cDiv, Me.cMul, Me.Digit5Button, Me.Digit6Button, Me.Digit4Button, Me.Digit1Button, Me.cSub, Me.Digit2Button, Me.Digit3Button, Me.cDot, Me.cPlus, Me.Digit0Button, Me.PercentButton})
        Me.KeyPreview = True
        Me.Name = "frmCalculator"
        Me.Text = "Calculator"
        Me.ResumeLayout(False)

    End Sub
End Class
