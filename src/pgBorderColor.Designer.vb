<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pgBorderColor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnTop = New System.Windows.Forms.Button()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.btnBottom = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblT = New System.Windows.Forms.Label()
        Me.lblL = New System.Windows.Forms.Label()
        Me.lblR = New System.Windows.Forms.Label()
        Me.lblB = New System.Windows.Forms.Label()
        Me.txtAll = New System.Windows.Forms.TextBox()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.txtT = New System.Windows.Forms.TextBox()
        Me.txtR = New System.Windows.Forms.TextBox()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnAll
        '
        Me.btnAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAll.Location = New System.Drawing.Point(189, 11)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(40, 20)
        Me.btnAll.TabIndex = 8
        Me.btnAll.UseVisualStyleBackColor = False
        '
        'btnTop
        '
        Me.btnTop.BackColor = System.Drawing.SystemColors.Control
        Me.btnTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTop.Location = New System.Drawing.Point(189, 67)
        Me.btnTop.Name = "btnTop"
        Me.btnTop.Size = New System.Drawing.Size(40, 20)
        Me.btnTop.TabIndex = 9
        Me.btnTop.UseVisualStyleBackColor = False
        '
        'btnRight
        '
        Me.btnRight.BackColor = System.Drawing.SystemColors.Control
        Me.btnRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRight.Location = New System.Drawing.Point(189, 97)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(40, 20)
        Me.btnRight.TabIndex = 10
        Me.btnRight.UseVisualStyleBackColor = False
        '
        'btnLeft
        '
        Me.btnLeft.BackColor = System.Drawing.SystemColors.Control
        Me.btnLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLeft.Location = New System.Drawing.Point(189, 39)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(40, 20)
        Me.btnLeft.TabIndex = 11
        Me.btnLeft.UseVisualStyleBackColor = False
        '
        'btnBottom
        '
        Me.btnBottom.BackColor = System.Drawing.SystemColors.Control
        Me.btnBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBottom.Location = New System.Drawing.Point(189, 123)
        Me.btnBottom.Name = "btnBottom"
        Me.btnBottom.Size = New System.Drawing.Size(40, 20)
        Me.btnBottom.TabIndex = 12
        Me.btnBottom.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "All"
        '
        'lblT
        '
        Me.lblT.AutoSize = True
        Me.lblT.Location = New System.Drawing.Point(14, 70)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(25, 13)
        Me.lblT.TabIndex = 18
        Me.lblT.Text = "Top"
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Location = New System.Drawing.Point(14, 42)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(26, 13)
        Me.lblL.TabIndex = 17
        Me.lblL.Text = "Left"
        '
        'lblR
        '
        Me.lblR.AutoSize = True
        Me.lblR.Location = New System.Drawing.Point(14, 97)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(32, 13)
        Me.lblR.TabIndex = 19
        Me.lblR.Text = "Right"
        '
        'lblB
        '
        Me.lblB.AutoSize = True
        Me.lblB.Location = New System.Drawing.Point(14, 126)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(41, 13)
        Me.lblB.TabIndex = 20
        Me.lblB.Text = "Bottom"
        '
        'txtAll
        '
        Me.txtAll.BackColor = System.Drawing.SystemColors.Window
        Me.txtAll.Location = New System.Drawing.Point(61, 11)
        Me.txtAll.Name = "txtAll"
        Me.txtAll.Size = New System.Drawing.Size(122, 20)
        Me.txtAll.TabIndex = 21
        '
        'txtL
        '
        Me.txtL.BackColor = System.Drawing.SystemColors.Window
        Me.txtL.Location = New System.Drawing.Point(61, 39)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(122, 20)
        Me.txtL.TabIndex = 22
        '
        'txtT
        '
        Me.txtT.BackColor = System.Drawing.SystemColors.Window
        Me.txtT.Location = New System.Drawing.Point(61, 67)
        Me.txtT.Name = "txtT"
        Me.txtT.Size = New System.Drawing.Size(122, 20)
        Me.txtT.TabIndex = 23
        '
        'txtR
        '
        Me.txtR.BackColor = System.Drawing.SystemColors.Window
        Me.txtR.Location = New System.Drawing.Point(61, 95)
        Me.txtR.Name = "txtR"
        Me.txtR.Size = New System.Drawing.Size(122, 20)
        Me.txtR.TabIndex = 24
        '
        'txtB
        '
        Me.txtB.BackColor = System.Drawing.SystemColors.Window
        Me.txtB.Location = New System.Drawing.Point(61, 123)
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(122, 20)
        Me.txtB.TabIndex = 25
        '
        'pgBorderColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtB)
        Me.Controls.Add(Me.txtR)
        Me.Controls.Add(Me.txtT)
        Me.Controls.Add(Me.txtL)
        Me.Controls.Add(Me.txtAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblT)
        Me.Controls.Add(Me.lblL)
        Me.Controls.Add(Me.lblR)
        Me.Controls.Add(Me.lblB)
        Me.Controls.Add(Me.btnBottom)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnTop)
        Me.Controls.Add(Me.btnAll)
        Me.Name = "pgBorderColor"
        Me.Size = New System.Drawing.Size(246, 154)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnTop As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnBottom As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblT As System.Windows.Forms.Label
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents lblR As System.Windows.Forms.Label
    Friend WithEvents lblB As System.Windows.Forms.Label
    Friend WithEvents txtAll As System.Windows.Forms.TextBox
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents txtT As System.Windows.Forms.TextBox
    Friend WithEvents txtR As System.Windows.Forms.TextBox
    Friend WithEvents txtB As System.Windows.Forms.TextBox

End Class
