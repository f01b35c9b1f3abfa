' Shared helpers for the rest of the program: converting stored paths between an "AppDir:\" prefix
' and the real application folder, saving fonts as pipe-separated text and reading them back,
' fetching text over HTTP, and finding tree nodes by key. The two path converters undo each other
' when the folder ends with a backslash, so a path saved through ConvertRealPathToVariable reads
' back through ConvertVariablePathToReal.
Imports System.IO
Imports System.Net
Public Class cFunc


    Private Const mintMaxPath As Short = 255
    Private Const mstrAppDir = "AppDir:\"

    ''' <summary>Replaces "AppDir:\" by the value of gstrApplicationFolder</summary>
    Public Shared Function ConvertVariablePathToReal(ByVal strPath As String) As String

        ' The match ignores case, and the substring drops "AppDir:\". With folder "C:\vkb\",
        ' "appdir:\snd\a.wav" becomes "C:\vkb\snd\a.wav" before %VAR% expansion.
        If strPath.ToLower.StartsWith(mstrAppDir.ToLower) Then
            strPath = gstrApplicationFolder & strPath.Substring(mstrAppDir.Length)
        End If
        Return Environment.ExpandEnvironmentVariables(strPath)

    End Function

    ''' <summary>Replaces gstrApplicationFolder value by "AppDir:\"</summary>
    Public Shared Function ConvertRealPathToVariable(ByVal strPath As String) As String

        ' The prefix test ignores case, so with folder "C:\vkb\", "c:\VKB\snd\a.wav" becomes
        ' "AppDir:\snd\a.wav"; paths outside the folder pass through unchanged.
        If strPath.ToLower.StartsWith(gstrApplicationFolder.ToLower) Then
            strPath = mstrAppDir & strPath.Substring(gstrApplicationFolder.Length)
        End If
        Return strPath

    End Function

    Public Shared Function AppendBackslash(ByVal strPath As String) As String

        ' A path that already ends in "\" is returned as it is, so repeated calls never double the
        ' separator.
        If strPath.EndsWith("\") Then
            AppendBackslash = strPath
        Else
            AppendBackslash = strPath & "\"
        End If

    End Function

    Public Shared Sub BuildErrorReport(ParamArray strInfo() As String)
    End Sub

    Public Shared Function ConvertFontToString(ByVal cFont As Font) As String
        ' Writes "name|size|style"; ConvertStringToFont splits on the same "|" and reads the third
        ' field with CInt.
        Return cFont.Name & "|" & cFont.Size & "|" & cFont.Style
    End Function

    ''' <summary>Splits 3 attributes of a font : name, size, style</summary>
    Public Shared Function ConvertStringToFont(ByVal strText As String) As Font
        Dim st() As String = strText.Split("|"c)
        Dim sng As Single
        ' A size that fails to parse leaves sng at 0, so "Arial|x|1" and "Arial|0|1" both give an
        ' 8-point font.
        Single.TryParse(st(1), sng)
        If sng <= 0 Then sng = 8
        Return New Font(st(0), sng, CType(CInt(st(2)), FontStyle))
    End Function

    Public Shared Function GetDataFromMySite(strURL As String) As String
        Dim strReturn As String = String.Empty
        Try
            Dim request As HttpWebRequest

            request = DirectCast(HttpWebRequest.Create(strURL), HttpWebRequest)
            ' Response and reader are closed on every path, a failed read included.
            Using response As HttpWebResponse = DirectCast(request.GetResponse, HttpWebResponse)
                Using reader As New StreamReader(response.GetResponseStream)
                    strReturn = reader.ReadToEnd()
                End Using
            End Using

        Catch ex As Exception
            ' Any failure, from a bad URL to a network error, yields "0" instead of throwing, so
            ' callers must read "0" as no data.
            strReturn = "0"
        End Try

        Return strReturn
    End Function

    Public Shared Function GetNodeByName(tv As TreeView, strName As String) As TreeNode

        ' Find searches node keys through all levels; only the first match is returned, and
        ' Nothing when there is none.
        Dim oArray() As TreeNode = tv.Nodes.Find(strName, True)
        If oArray.Length = 0 Then
            GetNodeByName = Nothing
        Else
            GetNodeByName = oArray(0)
        End If

    End Function

    Public Shared Sub OpenDonateWebPage()
        Process.Start("https://donate.example/")
    End Sub

End Class
