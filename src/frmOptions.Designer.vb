<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkStartWithWindows = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.numHoverDuration = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.optHoverOverKeys = New System.Windows.Forms.RadioButton()
        Me.optClickOnKeys = New System.Windows.Forms.RadioButton()
        Me.chkPlaySound = New System.Windows.Forms.CheckBox()
        Me.GroupBox4.SuspendLayout()
        CType(Me.numHoverDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(90, 193)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "2201"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(171, 193)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "2202"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkStartWithWindows
        '
        Me.chkStartWithWindows.AutoSize = True
        Me.chkStartWithWindows.Location = New System.Drawing.Point(9, 12)
        Me.chkStartWithWindows.Name = "chkStartWithWindows"
        Me.chkStartWithWindows.Size = New System.Drawing.Size(50, 17)
        Me.chkStartWithWindows.TabIndex = 0
        Me.chkStartWithWindows.Text = "2102"
        Me.chkStartWithWindows.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.numHoverDuration)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.optHoverOverKeys)
        Me.GroupBox4.Controls.Add(Me.optClickOnKeys)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 68)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(237, 119)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "2151"
        '
        'numHoverDuration
        '
        Me.numHoverDuration.Location = New System.Drawing.Point(131, 84)
        Me.numHoverDuration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHoverDuration.Name = "numHoverDuration"
        Me.numHoverDuration.Size = New System.Drawing.Size(87, 20)
        Me.numHoverDuration.TabIndex = 3
        Me.numHoverDuration.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "2154"
        '
        'optHoverOverKeys
        '
        Me.optHoverOverKeys.AutoSize = True
        Me.optHoverOverKeys.Location = New System.Drawing.Point(17, 45)
        Me.optHoverOverKeys.Name = "optHoverOverKeys"
        Me.optHoverOverKeys.Size = New System.Drawing.Size(49, 17)
        Me.optHoverOverKeys.TabIndex = 1
        Me.optHoverOverKeys.TabStop = True
        Me.optHoverOverKeys.Text = "2153"
        Me.optHoverOverKeys.UseVisualStyleBackColor = True
        '
        'optClickOnKeys
        '
        Me.optClickOnKeys.AutoSize = True
        Me.optClickOnKeys.Location = New System.Drawing.Point(17, 22)
        Me.optClickOnKeys.Name = "optClickOnKeys"
        Me.optClickOnKeys.Size = New System.Drawing.Size(49, 17)
        Me.optClickOnKeys.TabIndex = 0
        Me.optClickOnKeys.TabStop = True
        Me.optClickOnKeys.Text = "2152"
        Me.optClickOnKeys.UseVisualStyleBackColor = True
        '
        'chkPlaySound
        '
        Me.chkPlaySound.AutoSize = True
        Me.chkPlaySound.Location = New System.Drawing.Point(9, 35)
        Me.chkPlaySound.Name = "chkPlaySound"
        Me.chkPlaySound.Size = New System.Drawing.Size(50, 17)
        Me.chkPlaySound.TabIndex = 1
        Me.chkPlaySound.Text = "2112"
        Me.chkPlaySound.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(255, 236)
        Me.Controls.Add(Me.chkPlaySound)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.chkStartWithWindows)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2101"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.numHoverDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents chkStartWithWindows As CheckBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents optHoverOverKeys As RadioButton
    Friend WithEvents optClickOnKeys As RadioButton
    Friend WithEvents Label8 As Label
    Friend WithEvents numHoverDuration As NumericUpDown
    Friend WithEvents chkPlaySound As CheckBox
End Class
