<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PopUp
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblOpenBrasatiaSite = New System.Windows.Forms.Label()
        Me.bntFreeDemo = New System.Windows.Forms.Button()
        Me.btnKnowHow = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.popup_image
        Me.PictureBox1.Location = New System.Drawing.Point(1, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(354, 373)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'lblOpenBrasatiaSite
        '
        Me.lblOpenBrasatiaSite.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenBrasatiaSite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpenBrasatiaSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblOpenBrasatiaSite.Location = New System.Drawing.Point(252, 341)
        Me.lblOpenBrasatiaSite.Name = "lblOpenBrasatiaSite"
        Me.lblOpenBrasatiaSite.Size = New System.Drawing.Size(102, 18)
        Me.lblOpenBrasatiaSite.TabIndex = 2
        '
        'bntFreeDemo
        '
        Me.bntFreeDemo.BackColor = System.Drawing.Color.Transparent
        Me.bntFreeDemo.BackgroundImage = My.Resources.Resources.free_demo
        Me.bntFreeDemo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bntFreeDemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bntFreeDemo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bntFreeDemo.FlatAppearance.BorderSize = 0
        Me.bntFreeDemo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bntFreeDemo.Location = New System.Drawing.Point(215, 296)
        Me.bntFreeDemo.Name = "bntFreeDemo"
        Me.bntFreeDemo.Size = New System.Drawing.Size(141, 45)
        Me.bntFreeDemo.TabIndex = 3
        Me.bntFreeDemo.UseVisualStyleBackColor = False
        '
        'btnKnowHow
        '
        Me.btnKnowHow.BackColor = System.Drawing.Color.Transparent
        Me.btnKnowHow.BackgroundImage = My.Resources.Resources.know_how
        Me.btnKnowHow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnKnowHow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKnowHow.FlatAppearance.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.btnKnowHow.FlatAppearance.BorderSize = 0
        Me.btnKnowHow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKnowHow.Location = New System.Drawing.Point(12, 296)
        Me.btnKnowHow.Name = "btnKnowHow"
        Me.btnKnowHow.Size = New System.Drawing.Size(197, 45)
        Me.btnKnowHow.TabIndex = 4
        Me.btnKnowHow.UseVisualStyleBackColor = False
        '
        'frm_PopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.popup_background
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(365, 377)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnKnowHow)
        Me.Controls.Add(Me.bntFreeDemo)
        Me.Controls.Add(Me.lblOpenBrasatiaSite)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(365, 377)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(365, 377)
        Me.Name = "frm_PopUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblOpenBrasatiaSite As System.Windows.Forms.Label
    Friend WithEvents bntFreeDemo As System.Windows.Forms.Button
    Friend WithEvents btnKnowHow As System.Windows.Forms.Button
End Class
