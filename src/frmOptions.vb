' Options dialog that copies the global settings into its controls on load. On OK it writes them
' back as "1"/"0" strings, then adds or removes the startup entry under the current user's Run
' registry key. Cancel closes without touching gSettings.
Imports Microsoft.Win32
Public Class frmOptions

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LocalizeForm(Me)

        '- DisplayOptions
        chkStartWithWindows.Checked = If(gSettings.StartWithWindows = "1", True, False)
        chkPlaySound.Checked = If(gSettings.PlaySound = "1", True, False)
        numHoverDuration.Value = CInt(gSettings.HoverDuration)
        ' ClickMode "0" means click on keys; any other value selects hover mode, the only mode in
        ' which the hover duration can be edited.
        If gSettings.ClickMode = "0" Then
            optClickOnKeys.Checked = True
            numHoverDuration.Enabled = False
        Else
            optHoverOverKeys.Checked = True
            numHoverDuration.Enabled = True
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        '- DisplayOptions
        gSettings.StartWithWindows = If(chkStartWithWindows.Checked, "1", "0")
        gSettings.PlaySound = If(chkPlaySound.Checked, "1", "0")
        gSettings.HoverDuration = CStr(numHoverDuration.Value)
        gSettings.ClickMode = If(optClickOnKeys.Checked, "0", "1")

        ' Runs after gSettings is updated, because it reads StartWithWindows from there.
        WriteToRegistry()

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Private Sub WriteToRegistry()

        Try
            Dim objRegistry As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            If gSettings.StartWithWindows = "0" Then
                ' The value is deleted only if it exists, since DeleteValue throws when the name
                ' is missing.
                If objRegistry.GetValue(gSettings.RegistryStartupValueName) IsNot Nothing Then
                    objRegistry.DeleteValue(gSettings.RegistryStartupValueName)
                End If
            Else
                ' Quotes the full executable path so that a folder containing spaces still
                ' launches.
                objRegistry.SetValue(gSettings.RegistryStartupValueName, Chr(34) & gstrApplicationFolder & My.Application.Info.AssemblyName & ".exe" & Chr(34))
            End If
            objRegistry.Close()
        Catch ex As Exception
            ' Errors, including a failure to open the key, are passed on with the form and method
            ' names instead of being thrown.
            Call cFunc.BuildErrorReport(Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, ex.StackTrace)
        End Try

    End Sub


    Private Sub optClickOnKeys_CheckedChanged(sender As Object, e As EventArgs) Handles optClickOnKeys.CheckedChanged, optHoverOverKeys.CheckedChanged
        Me.numHoverDuration.Enabled = Me.optHoverOverKeys.Checked
    End Sub

End Class
