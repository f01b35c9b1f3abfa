' Invisible form that, once shown, opens a file picker using Filter, stores the chosen path in
' SelectedFile, and closes with OK or Cancel.
Imports System.Windows.Forms

Public Class frmDialogLoader
    Public SelectedFile As String
    Public Filter As String

    Private Sub frmDialogLoader_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Zero opacity keeps this host form hidden while the picker is open.
        Me.Opacity = 0
    End Sub

    Private Sub frmDialogLoader_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim ofd As New OpenFileDialog
        ofd.Filter = Filter
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.SelectedFile = ofd.FileName
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()

    End Sub
End Class
