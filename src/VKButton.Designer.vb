<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VKButton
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
        Me.components = New System.ComponentModel.Container()
        Me.lblNormalText = New VKLabel()
        Me.picSelMark = New System.Windows.Forms.PictureBox()
        Me.picKeyIcon = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblRight = New System.Windows.Forms.Label()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.lblShiftText = New VKLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.picSelMark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKeyIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNormalText
        '
        Me.lblNormalText.AutoSize = True
        Me.lblNormalText.Location = New System.Drawing.Point(5, 6)
        Me.lblNormalText.Name = "lblNormalText"
        Me.lblNormalText.Size = New System.Drawing.Size(13, 13)
        Me.lblNormalText.TabIndex = 0
        Me.lblNormalText.Text = "a"
        '
        'picSelMark
        '
        Me.picSelMark.Enabled = False
        Me.picSelMark.Image = My.Resources.Resources.picSelectionMark
        Me.picSelMark.Location = New System.Drawing.Point(115, 22)
        Me.picSelMark.Name = "picSelMark"
        Me.picSelMark.Size = New System.Drawing.Size(13, 13)
        Me.picSelMark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSelMark.TabIndex = 4
        Me.picSelMark.TabStop = False
        '
        'picKeyIcon
        '
        Me.picKeyIcon.Enabled = False
        Me.picKeyIcon.Location = New System.Drawing.Point(8, 22)
        Me.picKeyIcon.Name = "picKeyIcon"
        Me.picKeyIcon.Size = New System.Drawing.Size(22, 23)
        Me.picKeyIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picKeyIcon.TabIndex = 3
        Me.picKeyIcon.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.Color.Black
        Me.lblBottom.Enabled = False
        Me.lblBottom.Location = New System.Drawing.Point(0, 112)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(58, 10)
        Me.lblBottom.TabIndex = 6
        Me.lblBottom.Visible = False
        '
        'lblRight
        '
        Me.lblRight.BackColor = System.Drawing.Color.Black
        Me.lblRight.Enabled = False
        Me.lblRight.Location = New System.Drawing.Point(78, 0)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(10, 54)
        Me.lblRight.TabIndex = 7
        Me.lblRight.Visible = False
        '
        'lblLeft
        '
        Me.lblLeft.BackColor = System.Drawing.Color.White
        Me.lblLeft.Enabled = False
        Me.lblLeft.Location = New System.Drawing.Point(0, 0)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(10, 54)
        Me.lblLeft.TabIndex = 12
        Me.lblLeft.Visible = False
        '
        'lblTop
        '
        Me.lblTop.BackColor = System.Drawing.Color.White
        Me.lblTop.Enabled = False
        Me.lblTop.Location = New System.Drawing.Point(0, 0)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(58, 10)
        Me.lblTop.TabIndex = 11
        Me.lblTop.Visible = False
        '
        'lblShiftText
        '
        Me.lblShiftText.AutoSize = True
        Me.lblShiftText.Location = New System.Drawing.Point(24, 6)
        Me.lblShiftText.Name = "lblShiftText"
        Me.lblShiftText.Size = New System.Drawing.Size(14, 13)
        Me.lblShiftText.TabIndex = 13
        Me.lblShiftText.Text = "A"
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'VKButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblShiftText)
        Me.Controls.Add(Me.lblLeft)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.lblRight)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblNormalText)
        Me.Controls.Add(Me.picKeyIcon)
        Me.Controls.Add(Me.picSelMark)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "VKButton"
        Me.Size = New System.Drawing.Size(143, 152)
        CType(Me.picSelMark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKeyIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblNormalText As vkb.VKLabel
    Friend WithEvents picKeyIcon As System.Windows.Forms.PictureBox
    Friend WithEvents picSelMark As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents lblShiftText As vkb.VKLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
