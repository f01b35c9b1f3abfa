<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pgLocationEditor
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
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveLeft = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnMoveRight = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.updRow = New vkb.MyNumericUpDown()
        Me.updColumn = New vkb.MyNumericUpDown()
        CType(Me.updRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Image = My.Resources.Resources.picMoveUp
        Me.btnMoveUp.Location = New System.Drawing.Point(156, 20)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(17, 17)
        Me.btnMoveUp.TabIndex = 12
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveLeft
        '
        Me.btnMoveLeft.Image = My.Resources.Resources.picMoveLeft
        Me.btnMoveLeft.Location = New System.Drawing.Point(138, 38)
        Me.btnMoveLeft.Name = "btnMoveLeft"
        Me.btnMoveLeft.Size = New System.Drawing.Size(17, 17)
        Me.btnMoveLeft.TabIndex = 9
        Me.btnMoveLeft.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Image = My.Resources.Resources.picMoveDown
        Me.btnMoveDown.Location = New System.Drawing.Point(156, 38)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(17, 17)
        Me.btnMoveDown.TabIndex = 11
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnMoveRight
        '
        Me.btnMoveRight.Image = My.Resources.Resources.picMoveRight
        Me.btnMoveRight.Location = New System.Drawing.Point(174, 38)
        Me.btnMoveRight.Name = "btnMoveRight"
        Me.btnMoveRight.Size = New System.Drawing.Size(17, 17)
        Me.btnMoveRight.TabIndex = 10
        Me.btnMoveRight.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Column"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Row"
        '
        'updRow
        '
        Me.updRow.Location = New System.Drawing.Point(59, 35)
        Me.updRow.Name = "updRow"
        Me.updRow.ReadOnly = True
        Me.updRow.Size = New System.Drawing.Size(68, 20)
        Me.updRow.TabIndex = 20
        '
        'updColumn
        '
        Me.updColumn.Location = New System.Drawing.Point(59, 9)
        Me.updColumn.Name = "updColumn"
        Me.updColumn.ReadOnly = True
        Me.updColumn.Size = New System.Drawing.Size(68, 20)
        Me.updColumn.TabIndex = 19
        '
        'pgLocationEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.updRow)
        Me.Controls.Add(Me.updColumn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveLeft)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMoveRight)
        Me.Name = "pgLocationEditor"
        Me.Size = New System.Drawing.Size(202, 62)
        CType(Me.updRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updColumn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnMoveUp As Button
    Friend WithEvents btnMoveLeft As Button
    Friend WithEvents btnMoveRight As Button
    Friend WithEvents btnMoveDown As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents updColumn As MyNumericUpDown
    Friend WithEvents updRow As MyNumericUpDown
End Class
