Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test code on one STA thread that keeps pumping Windows Forms messages, as the program's
''' message loop would, and starts the program's main window as My.Application does.
''' </summary>
Friend Module Ui
    Private ReadOnly mJobs As New BlockingCollection(Of Action)
    Private mThread As Thread

    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly IniFile As String = Path.Combine(Folder, "Settings.ini")
    Public ReadOnly KeyLog As String = Path.Combine(Folder, "keys.log")

    Public Sub Run(ByVal body As Action)
        If mThread Is Nothing Then
            ' The sound card stand-in, as run.sh sets it for the program.
            Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", Path.GetFullPath(Path.Combine(Folder, "..", "..", "..", "stubs", "alsa", "asound.conf")))
            mThread = New Thread(AddressOf PumpForever) With {.IsBackground = True}
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        mJobs.Add(Sub()
                      Try
                          body()
                      Catch ex As Exception
                          err = ex
                      End Try
                      done.Set()
                  End Sub)
        If Not done.Wait(30000) Then Throw New TimeoutException("The UI thread did not finish; open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(x) x.GetType.Name & " " & x.Text)))
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub PumpForever()
        Dim job As Action = Nothing
        Do
            If mJobs.TryTake(job, 10) Then job() Else Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Lets timers tick and posted calls run for the given time.</summary>
    Public Sub Pump(ByVal ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While sw.ElapsedMilliseconds < ms
    End Sub

    ''' <summary>
    ''' Closes a running main window (which saves Settings.ini), writes the given Settings.ini
    ''' (Nothing keeps the file), clears the key log and shows a new main window.
    ''' </summary>
    Public Function StartMain(Optional ByVal ini As String = Nothing, Optional ByVal dictionary As String = "hello" & vbLf & "help" & vbLf & "helper" & vbLf & "world", Optional ByVal history As String = Nothing) As vkb.frmMain
        CloseMain()
        LastMessage = Nothing
        If ini IsNot Nothing Then File.WriteAllText(IniFile, ini)
        Directory.CreateDirectory(Path.Combine(Folder, "Data"))
        File.WriteAllText(Path.Combine(Folder, "Data", "Dictionary.txt"), dictionary)
        File.Delete(Path.Combine(Folder, "Data", "History.txt"))
        If history IsNot Nothing Then File.WriteAllText(Path.Combine(Folder, "Data", "History.txt"), history)
        Environment.SetEnvironmentVariable("USER32_STANDIN_LOG", KeyLog)
        File.Delete(KeyLog)
        Dim f As vkb.frmMain = Global.vkb.My.MyProject.Forms.frmMain
        f.Show()
        Pump(300)
        File.Delete(KeyLog)
        Return f
    End Function

    ''' <summary>A Settings.ini with the given "key=value" lines in the program's section.</summary>
    Public Function Ini(ByVal ParamArray lines As String()) As String
        Return "[" & vkb.Common.gstrApplicationTitle & "]" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf
    End Function

    Public Sub CloseMain()
        For Each other As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If TypeOf other IsNot vkb.frmMain Then other.Dispose()
        Next
        Dim f As vkb.frmMain = Global.vkb.My.MyProject.Forms.m_frmMain
        If f IsNot Nothing Then
            f.Close()
            ' The program ends with its main window; here the next test starts a new one, so the
            ' closed window's timers are stopped as the end of the process would stop them.
            For Each fld As FieldInfo In GetType(vkb.frmMain).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                If fld.FieldType Is GetType(System.Windows.Forms.Timer) Then CType(fld.GetValue(f), System.Windows.Forms.Timer).Stop()
            Next
        End If
        Pump(50)
    End Sub

    ''' <summary>The key events the user32 stand-in logged, one a line.</summary>
    Public Function Keys() As String()
        Return If(File.Exists(KeyLog), File.ReadAllLines(KeyLog), New String() {})
    End Function

    Public Sub ClearKeys()
        File.Delete(KeyLog)
    End Sub

    ''' <summary>Raises a protected On... event method of a control, as the mouse would.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>Presses and releases a key with the given mouse button.</summary>
    Public Sub Click(ByVal ctl As Control, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim e As New MouseEventArgs(button, 1, 2, 2, 0)
        Raise(ctl, "MouseDown", e)
        Raise(ctl, "MouseClick", e)
        Raise(ctl, "MouseUp", e)
    End Sub

    ''' <summary>The text of the last message box that AnswerMessage answered.</summary>
    Public LastMessage As String

    ''' <summary>Answers the next message box with the given result and keeps its text.</summary>
    Public Sub AnswerMessage(ByVal result As DialogResult)
        LastMessage = Nothing
        WhenShown("MessageBoxForm", Sub(m)
                                        LastMessage = CStr(m.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m))
                                        m.DialogResult = result
                                    End Sub)
    End Sub

    ''' <summary>
    ''' Runs answer on the first open form of type T as soon as it shows, for modal dialogs and
    ''' message boxes (by type name) that block the code that opened them.
    ''' </summary>
    Public Sub WhenShown(ByVal typeName As String, ByVal answer As Action(Of Form))
        Dim t As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = typeName AndAlso x.Visible)
                               If f IsNot Nothing Then
                                   t.Stop()
                                   answer(f)
                               End If
                           End Sub
        t.Start()
    End Sub
End Module
