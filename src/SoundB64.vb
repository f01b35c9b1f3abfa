''' <summary>
''' Holds one playable sound, either Base64-decoded wave bytes or one of sixteen embedded numbered
''' resources, with the sign of the index choosing which. The constructor decodes the bytes only for
''' a negative index, and Play and ToString branch on that same index. A negative index means the
''' byte array, 1 to 16 means a resource, and 0 means no sound.
''' </summary>
Public Structure SoundB64
    ''' <summary>
    ''' Only set when the constructor gets a negative id; for any other id it stays Nothing.
    ''' </summary>
    Public BytesArray As Byte()
    Public Index As Integer

    Public Sub New(b64 As String, id As Integer)
        ' The string is decoded only for a negative id, so for 0 or a resource number it is
        ' ignored and need not be valid Base64.
        If id < 0 Then
            BytesArray = Convert.FromBase64String(b64)
        End If
        Index = id
    End Sub

    Public Sub Play()
        ' Any exception raised while starting playback is caught and discarded, so Play never
        ' throws to its caller.
        Try
            If Index < 0 Then
                My.Computer.Audio.Play(BytesArray, AudioPlayMode.Background)
            ElseIf Index > 0 Then
                ' An index above 16 matches no case and plays nothing, and index 0 skips both
                ' branches.
                Select Case Index
                    Case 1
                        My.Computer.Audio.Play(My.Resources.snd01, AudioPlayMode.Background)
                    Case 2
                        My.Computer.Audio.Play(My.Resources.snd02, AudioPlayMode.Background)
                    Case 3
                        My.Computer.Audio.Play(My.Resources.snd03, AudioPlayMode.Background)
                    Case 4
                        My.Computer.Audio.Play(My.Resources.snd04, AudioPlayMode.Background)
                    Case 5
                        My.Computer.Audio.Play(My.Resources.snd05, AudioPlayMode.Background)
                    Case 6
                        My.Computer.Audio.Play(My.Resources.snd06, AudioPlayMode.Background)
                    Case 7
                        My.Computer.Audio.Play(My.Resources.snd07, AudioPlayMode.Background)
                    Case 8
                        My.Computer.Audio.Play(My.Resources.snd08, AudioPlayMode.Background)
                    Case 9
                        My.Computer.Audio.Play(My.Resources.snd09, AudioPlayMode.Background)
                    Case 10
                        My.Computer.Audio.Play(My.Resources.snd10, AudioPlayMode.Background)
                    Case 11
                        My.Computer.Audio.Play(My.Resources.snd11, AudioPlayMode.Background)
                    Case 12
                        My.Computer.Audio.Play(My.Resources.snd12, AudioPlayMode.Background)
                    Case 13
                        My.Computer.Audio.Play(My.Resources.snd13, AudioPlayMode.Background)
                    Case 14
                        My.Computer.Audio.Play(My.Resources.snd14, AudioPlayMode.Background)
                    Case 15
                        My.Computer.Audio.Play(My.Resources.snd15, AudioPlayMode.Background)
                    Case 16
                        My.Computer.Audio.Play(My.Resources.snd16, AudioPlayMode.Background)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Function ToString() As String
        ' For example, index -1 gives "Wave File" and index 3 gives "Sound 3".
        If Index = 0 Then
            Return "None"
        ElseIf Index < 0 Then
            Return "Wave File"
        Else
            Return "Sound " & Index
        End If
    End Function

End Structure
