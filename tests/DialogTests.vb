Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32
Imports vkb

''' <summary>Jobs 15 to 18: options, About, the update check and the donate item.</summary>
Public Class DialogTests
    ''' <summary>
    ''' The per-user Run key. The options test reads back whatever the options dialog writes here,
    ''' under the value name taken from the settings.
    ''' </summary>
    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>An update site on 127.0.0.1 that answers every request with the given text.</summary>
    Private Class UpdateSite
        Implements IDisposable
        ''' <summary>
        ''' Port 0 lets the system pick a free loopback port. Link therefore reads the real port
        ''' from LocalEndpoint, which is only valid once the constructor has started the listener.
        ''' </summary>
        Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 0)
        ''' <summary>
        ''' Read again for every request, so a test can change it between two checks and the same
        ''' link then answers with another version.
        ''' </summary>
        Public Body As String

        Public Sub New(ByVal text As String)
            Body = text
            mListener.Start()
            ' The serving thread is a background thread, so a site that is never disposed does not
            ' keep the test process alive.
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Public ReadOnly Property Link As String
            Get
                Return "http://127.0.0.1:" & CType(mListener.LocalEndpoint, IPEndPoint).Port & "/vkb/vkb_version.txt"
            End Get
        End Property

        Private Sub Serve()
            ' Stopping the listener makes the pending accept throw. These two catches then end the
            ' loop and the thread quietly.
            Try
                Do
                    ' Each request gets one read of up to 4096 bytes, with no parsing, and every
                    ' request gets the same answer. The Using closes the connection afterwards,
                    ' which matches the Connection: close header.
                    Using c As TcpClient = mListener.AcceptTcpClient(), s As NetworkStream = c.GetStream()
                        Dim buffer(4095) As Byte
                        s.Read(buffer, 0, buffer.Length)
                        ' Content-Length counts characters. That equals the byte count only
                        ' because the body is encoded as ASCII: a body of "9.5" gives a length of
                        ' 3.
                        Dim b As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & Body)
                        s.Write(b, 0, b.Length)
                    End Using
                Loop
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        ''' <summary>
        ''' After Stop, requests to Link fail. The update test relies on this to get a failed check.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            mListener.Stop()
        End Sub
    End Class

    <Fact>
    Public Sub OptionsAreSavedOnOkAndKeptOnCancel()
        Ui.Run(Sub()
                   ' The Run key is created first so that the later OpenSubKey calls return a key
                   ' even after the value has been removed. GetValue can then be checked for
                   ' Nothing instead of failing on a missing key.
                   Registry.CurrentUser.CreateSubKey(RunKey).Close()
                   Dim f = Ui.StartMain(Ui.Ini("HoverDuration=25"))
                   ' The handler is registered before the menu click that shows the dialog. It
                   ' first checks the state loaded from an ini that sets only HoverDuration=25:
                   ' click mode is on and the duration box is disabled.
                   Ui.WhenShown("frmOptions", Sub(o)
                                                  Dim d = CType(o, frmOptions)
                                                  Assert.True(d.optClickOnKeys.Checked)
                                                  Assert.False(d.numHoverDuration.Enabled)
                                                  d.chkStartWithWindows.Checked = True
                                                  d.chkPlaySound.Checked = False
                                                  d.optHoverOverKeys.Checked = True
                                                  d.numHoverDuration.Value = 40
                                                  d.btnOK.PerformClick()
                                              End Sub)
                   f.mnuMMOptions.PerformClick()
                   Dim ini As String = File.ReadAllText(Ui.IniFile)
                   Assert.Contains("StartWithWindows=1", ini)
                   Assert.Contains("PlaySound=0", ini)
                   Assert.Contains("ClickMode=1", ini)
                   Assert.Contains("HoverDuration=40", ini)
                   ' tmrHover is not public, so it is read through reflection as a non-public
                   ' instance property. The saved HoverDuration of 40 is expected to appear as a
                   ' 400 ms interval.
                   Dim hover = CType(GetType(frmMain).GetProperty("tmrHover", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), System.Windows.Forms.Timer)
                   Assert.Equal(400, hover.Interval)
                   Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(RunKey)
                       Assert.Equal("""" & vkb.Common.gstrApplicationFolder & "vkb.exe""", k.GetValue(vkb.Common.gSettings.RegistryStartupValueName))
                   End Using
                   ' Cancel has to discard the cleared box, so the StartWithWindows setting is
                   ' expected to stay "1".
                   Ui.WhenShown("frmOptions", Sub(o)
                                                  CType(o, frmOptions).chkStartWithWindows.Checked = False
                                                  CType(o, frmOptions).btnCancel.PerformClick()
                                              End Sub)
                   f.mnuMMOptions.PerformClick()
                   Assert.Equal("1", vkb.Common.gSettings.StartWithWindows)
                   ' Only OK with the box cleared removes the value from the Run key.
                   Ui.WhenShown("frmOptions", Sub(o)
                                                  CType(o, frmOptions).chkStartWithWindows.Checked = False
                                                  CType(o, frmOptions).btnOK.PerformClick()
                                              End Sub)
                   f.mnuMMOptions.PerformClick()
                   Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(RunKey)
                       Assert.Null(k.GetValue(vkb.Common.gSettings.RegistryStartupValueName))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersion()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim title As String = Nothing, version As String = Nothing
                   ' The title and version are captured inside the handler and checked after the
                   ' click returns, once the dialog is gone.
                   Ui.WhenShown("frmAbout", Sub(a)
                                                title = a.Text
                                                version = CType(a, frmAbout).lblVersion.Text
                                                CType(a, frmAbout).btnOK.PerformClick()
                                            End Sub)
                   f.mnuMMAbout.PerformClick()
                   Assert.Equal("About " & vkb.Common.gstrApplicationTitle, title)
                   Assert.Equal(My.Application.Info.Version.ToString, version)
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersNewerVersionsOnly()
        Ui.Run(Sub()
                   Using site As New UpdateSite("9.5")
                       Dim f = Ui.StartMain(Ui.Ini("RemoteVersionLink=" & site.Link))
                       Dim offered As String = Nothing
                       Ui.WhenShown("frmUpdate", Sub(u)
                                                     offered = CType(u, frmUpdate).lblNewVersion.Text
                                                     u.Close()
                                                 End Sub)
                       f.mnuMMCheckForUpdates.PerformClick()
                       ' The offer can arrive after the click returns. Messages are therefore
                       ' pumped in 50 ms steps, for at most 10 s, until the handler has captured
                       ' the label.
                       Dim sw = Stopwatch.StartNew()
                       Do While offered Is Nothing AndAlso sw.ElapsedMilliseconds < 10000
                           Ui.Pump(50)
                       Loop
                       Assert.Equal("New version: 9.5", offered)
                       ' The test expects 1.00 not to be offered. A message box should appear
                       ' instead of the update form.
                       site.Body = "1.00"
                       ' Each check waits 300 ms, queues an OK for the next message box, clicks
                       ' the menu item, and then polls LastMessage for up to 10 s before comparing
                       ' it with the expected text.
                       Dim expectAnswer = Sub(text As String)
                                              Ui.Pump(300)
                                              Ui.AnswerMessage(DialogResult.OK)
                                              f.mnuMMCheckForUpdates.PerformClick()
                                              sw.Restart()
                                              Do While Ui.LastMessage Is Nothing AndAlso sw.ElapsedMilliseconds < 10000
                                                  Ui.Pump(50)
                                              Loop
                                              Assert.Equal(text, Ui.LastMessage)
                                          End Sub
                       expectAnswer(Language.GetText(917))
                       ' With the listener stopped the request fails, and a different message text
                       ' is expected.
                       site.Dispose()
                       expectAnswer(Language.GetText(916))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SiteAnswerIsReadAndAFailureReadsAsZero()
        Using site As New UpdateSite("1.5")
            Assert.Equal("1.5", cFunc.GetDataFromMySite(site.Link))
        End Using
        ' Nothing answers on this link, and the failure comes back as the string "0" rather than
        ' as an exception.
        Assert.Equal("0", cFunc.GetDataFromMySite("http://127.0.0.1:9/none"))
    End Sub

    <Fact>
    Public Sub DonateItemIsShownAndItsCaptionMovesWhileTheMenuIsOpen()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   ' A left MouseDown on the settings button opens the main menu, and the donate
                   ' item must be available in it.
                   Ui.Raise(f.btnSettings, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Assert.True(f.mnuMMDonate.Available)
                   ' After 600 ms with the menu open, the caption is expected to start with a
                   ' space. After the menu closes and another 400 ms pass, the caption is back to
                   ' its plain text.
                   Ui.Pump(600)
                   Assert.StartsWith(" ", f.mnuMMDonate.Text)
                   f.mnuMainMenu.Close()
                   Ui.Pump(400)
                   Assert.Equal(Language.GetText(2011), f.mnuMMDonate.Text)
               End Sub)
    End Sub
End Class
