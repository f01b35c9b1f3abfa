<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pgScanCode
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
        Me.ListView1 = New vkb.ScanCodeList()
        Me.chkShift = New System.Windows.Forms.CheckBox()
        Me.chkCtrl = New System.Windows.Forms.CheckBox()
        Me.chkAlt = New System.Windows.Forms.CheckBox()
        Me.chkWin = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(264, 347)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'chkShift
        '
        Me.chkShift.AutoSize = True
        Me.chkShift.Location = New System.Drawing.Point(63, 353)
        Me.chkShift.Name = "chkShift"
        Me.chkShift.Size = New System.Drawing.Size(48, 17)
        Me.chkShift.TabIndex = 9
        Me.chkShift.Text = "Shift"
        Me.chkShift.UseVisualStyleBackColor = True
        '
        'chkCtrl
        '
        Me.chkCtrl.AutoSize = True
        Me.chkCtrl.Location = New System.Drawing.Point(5, 353)
        Me.chkCtrl.Name = "chkCtrl"
        Me.chkCtrl.Size = New System.Drawing.Size(43, 17)
        Me.chkCtrl.TabIndex = 8
        Me.chkCtrl.Text = "Ctrl"
        Me.chkCtrl.UseVisualStyleBackColor = True
        '
        'chkAlt
        '
        Me.chkAlt.AutoSize = True
        Me.chkAlt.Location = New System.Drawing.Point(121, 353)
        Me.chkAlt.Name = "chkAlt"
        Me.chkAlt.Size = New System.Drawing.Size(39, 17)
        Me.chkAlt.TabIndex = 10
        Me.chkAlt.Text = "Alt"
        Me.chkAlt.UseVisualStyleBackColor = True
        '
        'chkWin
        '
        Me.chkWin.AutoSize = True
        Me.chkWin.Location = New System.Drawing.Point(179, 353)
        Me.chkWin.Name = "chkWin"
        Me.chkWin.Size = New System.Drawing.Size(44, 17)
        Me.chkWin.TabIndex = 11
        Me.chkWin.Text = "Win"
        Me.chkWin.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(179, 376)
        Me.btnOK.Name = "Button1"
        Me.btnOK.Size = New System.Drawing.Size(75, 26)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Image = My.Resources.Resources.picDelete
        Me.btnRemove.Location = New System.Drawing.Point(121, 376)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(52, 26)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'pgScanCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkShift)
        Me.Controls.Add(Me.chkCtrl)
        Me.Controls.Add(Me.chkAlt)
        Me.Controls.Add(Me.chkWin)
        Me.Controls.Add(Me.ListView1)
        Me.Name = "pgScanCode"
        Me.Size = New System.Drawing.Size(264, 410)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As vkb.ScanCodeList
    Friend WithEvents chkShift As CheckBox
    Friend WithEvents chkCtrl As CheckBox
    Friend WithEvents chkAlt As CheckBox
    Friend WithEvents chkWin As CheckBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnRemove As Button
End Class
