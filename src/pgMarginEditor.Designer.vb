<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pgMarginEditor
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
        Me.lblR = New System.Windows.Forms.Label()
        Me.lblL = New System.Windows.Forms.Label()
        Me.lblT = New System.Windows.Forms.Label()
        Me.lblB = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.updAll = New vkb.MyNumericUpDown()
        Me.updB = New vkb.MyNumericUpDown()
        Me.updL = New vkb.MyNumericUpDown()
        Me.updT = New vkb.MyNumericUpDown()
        Me.updR = New vkb.MyNumericUpDown()
        CType(Me.updAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblR
        '
        Me.lblR.AutoSize = True
        Me.lblR.Location = New System.Drawing.Point(9, 88)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(32, 13)
        Me.lblR.TabIndex = 6
        Me.lblR.Text = "Right"
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Location = New System.Drawing.Point(8, 36)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(26, 13)
        Me.lblL.TabIndex = 2
        Me.lblL.Text = "Left"
        '
        'lblT
        '
        Me.lblT.AutoSize = True
        Me.lblT.Location = New System.Drawing.Point(9, 62)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(25, 13)
        Me.lblT.TabIndex = 4
        Me.lblT.Text = "Top"
        '
        'lblB
        '
        Me.lblB.AutoSize = True
        Me.lblB.Location = New System.Drawing.Point(9, 114)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(41, 13)
        Me.lblB.TabIndex = 8
        Me.lblB.Text = "Bottom"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "All"
        '
        'updAll
        '
        Me.updAll.Location = New System.Drawing.Point(65, 8)
        Me.updAll.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.updAll.Name = "updAll"
        Me.updAll.Size = New System.Drawing.Size(47, 20)
        Me.updAll.TabIndex = 1
        '
        'updB
        '
        Me.updB.Location = New System.Drawing.Point(65, 112)
        Me.updB.Name = "updB"
        Me.updB.Size = New System.Drawing.Size(47, 20)
        Me.updB.TabIndex = 9
        '
        'updL
        '
        Me.updL.Location = New System.Drawing.Point(65, 34)
        Me.updL.Name = "updL"
        Me.updL.Size = New System.Drawing.Size(47, 20)
        Me.updL.TabIndex = 3
        '
        'updT
        '
        Me.updT.Location = New System.Drawing.Point(65, 60)
        Me.updT.Name = "updT"
        Me.updT.Size = New System.Drawing.Size(47, 20)
        Me.updT.TabIndex = 5
        '
        'updR
        '
        Me.updR.Location = New System.Drawing.Point(65, 86)
        Me.updR.Name = "updR"
        Me.updR.Size = New System.Drawing.Size(47, 20)
        Me.updR.TabIndex = 7
        '
        'MarginEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.updAll)
        Me.Controls.Add(Me.updB)
        Me.Controls.Add(Me.updL)
        Me.Controls.Add(Me.updT)
        Me.Controls.Add(Me.lblT)
        Me.Controls.Add(Me.lblL)
        Me.Controls.Add(Me.updR)
        Me.Controls.Add(Me.lblR)
        Me.Controls.Add(Me.lblB)
        Me.Name = "MarginEditor"
        Me.Size = New System.Drawing.Size(122, 142)
        CType(Me.updAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblR As Label
    Friend WithEvents lblL As Label
    Friend WithEvents lblT As Label
    Friend WithEvents lblB As Label
    Friend WithEvents updB As MyNumericUpDown
    Friend WithEvents updT As MyNumericUpDown
    Friend WithEvents updL As MyNumericUpDown
    Friend WithEvents updR As MyNumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents updAll As MyNumericUpDown
End Class
