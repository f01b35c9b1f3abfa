' Shared application-wide state: the settings object, which form is active, angle-bracketed names
' for built-in keyboard and hotkey bar layouts, and folder, title and version read from
' application info when the module initializes, plus an exception dialog.
Option Strict On


Module Common
    Public gSettings As Settings

    Public Enum ActiveForm
        AddWordForm = 0
        MainForm = 1
        OtherForm = 2
    End Enum

    Public gActiveForm As ActiveForm

    Public Const gstrDefaultKeyboard As String = "<Default Keyboard>"
    Public Const gstrDefaultHotkeyBar As String = "<Default HotkeyBar>"
    Public Const gstr3DKeyboard As String = "<3D Keys>"
    Public Const gstr3DHotkeyBar As String = "<3D Keys HotkeyBar>"
    Public Const gstrWin7Keyboard As String = "<Windows 7 Keyboard>"
    Public gstrApplicationFolder As String = cFunc.AppendBackslash(My.Application.Info.DirectoryPath).ToLower
    Public gstrApplicationTitle As String = My.Application.Info.Title
    ''' <summary>
    ''' Minor and Build are joined without a separator, so version 2.1 build 5 yields "2.15".
    ''' </summary>
    Public gstrApplicationVersion As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build

    Public Sub DebugMessage(ByVal ex As Exception)
        Dim currentMethod As System.Reflection.MethodBase = New StackTrace().GetFrame(1).GetMethod

        ' No is the default button; choosing it runs End, which terminates the whole program at
        ' once, while Yes simply returns to the caller.
        If MessageBox.Show(gstrApplicationTitle & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & vbCrLf & Environment.OSVersion.VersionString & vbCrLf & vbCrLf & New String("="c, 16) & vbCrLf & ex.ToString & vbCrLf & New String("="c, 16) & vbCrLf & vbCrLf & Language.GetText(918), gstrApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.No Then End
    End Sub
End Module
