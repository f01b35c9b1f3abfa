<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class pgModifierEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.chkShift = New System.Windows.Forms.CheckBox()
        Me.chkCtrl = New System.Windows.Forms.CheckBox()
        Me.chkAlt = New System.Windows.Forms.CheckBox()
        Me.chkWin = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkShift
        '
        Me.chkShift.AutoSize = True
        Me.chkShift.Location = New System.Drawing.Point(63, 3)
        Me.chkShift.Name = "chkShift"
        Me.chkShift.Size = New System.Drawing.Size(48, 17)
        Me.chkShift.TabIndex = 5
        Me.chkShift.Text = "Shift"
        Me.chkShift.UseVisualStyleBackColor = True
        '
        'chkCtrl
        '
        Me.chkCtrl.AutoSize = True
        Me.chkCtrl.Location = New System.Drawing.Point(5, 3)
        Me.chkCtrl.Name = "chkCtrl"
        Me.chkCtrl.Size = New System.Drawing.Size(43, 17)
        Me.chkCtrl.TabIndex = 4
        Me.chkCtrl.Text = "Ctrl"
        Me.chkCtrl.UseVisualStyleBackColor = True
        '
        'chkAlt
        '
        Me.chkAlt.AutoSize = True
        Me.chkAlt.Location = New System.Drawing.Point(121, 3)
        Me.chkAlt.Name = "chkAlt"
        Me.chkAlt.Size = New System.Drawing.Size(39, 17)
        Me.chkAlt.TabIndex = 6
        Me.chkAlt.Text = "Alt"
        Me.chkAlt.UseVisualStyleBackColor = True
        '
        'chkWin
        '
        Me.chkWin.AutoSize = True
        Me.chkWin.Location = New System.Drawing.Point(179, 3)
        Me.chkWin.Name = "chkWin"
        Me.chkWin.Size = New System.Drawing.Size(44, 17)
        Me.chkWin.TabIndex = 7
        Me.chkWin.Text = "Win"
        Me.chkWin.UseVisualStyleBackColor = True
        '
        'pgModifierEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkShift)
        Me.Controls.Add(Me.chkCtrl)
        Me.Controls.Add(Me.chkAlt)
        Me.Controls.Add(Me.chkWin)
        Me.Name = "pgModifierEditor"
        Me.Size = New System.Drawing.Size(230, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkShift As CheckBox
    Friend WithEvents chkCtrl As CheckBox
    Friend WithEvents chkAlt As CheckBox
    Friend WithEvents chkWin As CheckBox
End Class
