''' <summary>
''' Tracks one document's file name and unsaved-change flag, and drives the Windows Forms dialogs
''' that ask the user what to do before the document is closed or replaced. CreateNew sets the state
''' and default filters for both constructors. GetUserResponse reads Changed and FileName to turn a
''' Yes/No/Cancel prompt into a UserResponse. When no file name is set yet, it also calls
''' ShowSaveFileDialog, which fills FileName. The class never reads or writes the file itself; the
''' caller acts on the returned response and FileName and is expected to reset Changed.
''' </summary>
Public Class DocumentTrack

    Enum UserResponse
        ExitWithoutSaving = 0
        CancelExit = 1
        SaveAndExit = 2
    End Enum

    Public FileName As String
    Public Changed As Boolean
    Public OpenFilter As String
    Public SaveFilter As String
    Public SaveQuestin As String
    Public SaveDefaultExt As String

    Public Sub New()
        CreateNew(String.Empty)
    End Sub

    Public Sub New(strFileName As String)
        CreateNew(strFileName)
    End Sub
    Private Sub CreateNew(strFileName As String)
        Changed = False
        FileName = strFileName
        SaveFilter = "Keyboard Layout File (*.kbl)|*.kbl|All files (*.*)|*.*"
        SaveQuestin = "Do you want to save changes?"
        SaveDefaultExt = "kbl"
        ' The open dialog starts with the same filter as the save dialog; reassign OpenFilter
        ' afterwards to make them differ.
        OpenFilter = SaveFilter
    End Sub

    Function GetUserResponse() As UserResponse
        Return GetUserResponse(SaveQuestin)
    End Function

    Function GetUserResponse(strQuestion As String) As UserResponse
        ' An unchanged document skips the prompt entirely, so callers can call this
        ' unconditionally before closing.
        If Changed = False Then Return UserResponse.ExitWithoutSaving
        Dim dlgResponse As DialogResult = MessageBox.Show(strQuestion, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If dlgResponse = DialogResult.No Then
            Return UserResponse.ExitWithoutSaving
        ElseIf dlgResponse = DialogResult.Cancel Then
            Return UserResponse.CancelExit
        ElseIf FileName = String.Empty Then
            If ShowSaveFileDialog() = DialogResult.Cancel Then
                Return UserResponse.CancelExit
            Else
                ' SaveAndExit is returned without writing anything, so the caller performs the
                ' actual save using FileName.
                Return UserResponse.SaveAndExit
            End If
        Else
            Return UserResponse.SaveAndExit
        End If
    End Function

    Function ShowSaveFileDialog() As DialogResult
        Using dlg As New SaveFileDialog
            dlg.Filter = SaveFilter
            dlg.DefaultExt = SaveDefaultExt
            ' Any dialog result other than Cancel is treated as acceptance and reported as OK.
            If dlg.ShowDialog() = DialogResult.Cancel Then
                Return DialogResult.Cancel
            End If
            ' FileName is overwritten only on acceptance, so a cancelled dialog leaves the
            ' previous name intact.
            FileName = dlg.FileName
            Return DialogResult.OK
        End Using
    End Function

    Function ShowOpenFileDialog() As DialogResult
        Using dlg As New OpenFileDialog
            dlg.Filter = OpenFilter
            dlg.DefaultExt = SaveDefaultExt
            If dlg.ShowDialog() = DialogResult.Cancel Then
                Return DialogResult.Cancel
            End If
            FileName = dlg.FileName
            Return DialogResult.OK
        End Using
    End Function

End Class
