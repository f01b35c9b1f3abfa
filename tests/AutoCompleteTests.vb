Imports System.Reflection
Imports vkb

''' <summary>Jobs 8 to 11: auto-complete suggestions, choosing, adding and deleting words, the panel.</summary>
Public Class AutoCompleteTests
    ''' <summary>
    ''' Dictionary.txt and History.txt are read back from this folder to check what each action
    ''' wrote.
    ''' </summary>
    Private Shared ReadOnly DataFolder As String = Path.Combine(Ui.Folder, "Data")

    ''' <summary>
    ''' Each code is looked up among the keyboard table's buttons with GetButton and handed to
    ''' Ui.Click in the order given, one key at a time.
    ''' </summary>
    Private Shared Sub Type(ByVal f As frmMain, ByVal ParamArray codes As VirtualKeys.Code())
        For Each c In codes
            Ui.Click(f.tblKeyboard.GetButton(c))
        Next
    End Sub

    ''' <summary>
    ''' Texts come back in display order, so Assert.Equal on the result also checks how each list is
    ''' sorted.
    ''' </summary>
    Private Shared Function Words(ByVal lv As ListView) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub TypedLettersListDictionaryAndMostUsedHistoryWords()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini(), history:="hello|3" & vbLf & "help|7" & vbLf & "world|9")
                   Type(f, VirtualKeys.Code.H, VirtualKeys.Code.E, VirtualKeys.Code.L)
                   Assert.Equal("hel", f.lblTypedLetters.Text)
                   ' History lines are word|count. After "hel", lvAllWords lists main-list words
                   ' with that prefix, including helper, which is not in the history. lvMostUsed
                   ' lists the matching history words by count: help (7) before hello (3). world
                   ' fails the prefix.
                   Assert.Equal({"hello", "help", "helper"}, Words(f.lvAllWords))
                   Assert.Equal({"help", "hello"}, Words(f.lvMostUsed))
                   ' Back drops one letter, turning "hel" into "he". The semicolon key then ends
                   ' the word and empties the typed letters.
                   Type(f, VirtualKeys.Code.Back)
                   Assert.Equal("he", f.lblTypedLetters.Text)
                   Type(f, VirtualKeys.Code.SemiColon)
                   Assert.Equal("", f.lblTypedLetters.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAWordReplacesThePrefixAndCountsItInTheHistory()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Type(f, VirtualKeys.Code.H, VirtualKeys.Code.E)
                   Ui.ClearKeys()
                   f.lvAllWords.Items(0).Selected = True
                   Ui.Raise(f.lvAllWords, "DoubleClick", EventArgs.Empty)
                   ' Choosing "hello" after "he" sends Back (code 8) twice to erase the typed
                   ' prefix, then types the full word as Unicode characters rather than only the
                   ' missing "llo".
                   Assert.Equal({"key 8 down", "key 8 up", "key 8 down", "key 8 up", "char h down", "char h up", "char e down", "char e up",
                                 "char l down", "char l up", "char l down", "char l up", "char o down", "char o up"}, Ui.Keys())
                   Assert.Equal("", f.lblTypedLetters.Text)
                   ' A word chosen for the first time enters the history with count 1; choosing it
                   ' again below from lvMostUsed raises it to 2.
                   Assert.Contains("hello|1", File.ReadAllLines(Path.Combine(DataFolder, "History.txt")))
                   Type(f, VirtualKeys.Code.H)
                   Assert.Equal({"hello"}, Words(f.lvMostUsed))
                   f.lvMostUsed.Items(0).Selected = True
                   Ui.Raise(f.lvMostUsed, "DoubleClick", EventArgs.Empty)
                   Assert.Contains("hello|2", File.ReadAllLines(Path.Combine(DataFolder, "History.txt")))
                   ' The MouseDown makes lvMostUsed the list the Dictionary menu acts on, and with
                   ' Yes as the answer the delete leaves History.txt empty.
                   Ui.Raise(f.lvMostUsed, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Ui.AnswerMessage(DialogResult.Yes)
                   f.mnuDictionaryDelete.PerformClick()
                   Assert.Empty(File.ReadAllLines(Path.Combine(DataFolder, "History.txt")))
               End Sub)
    End Sub

    <Fact>
    Public Sub AddedWordsGoToTheFocusedListAndDuplicatesAreRefused()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   f.mnuDictionaryAdd.PerformClick()
                   Dim add = Global.vkb.My.MyProject.Forms.frmAddWord
                   Assert.True(add.Visible)
                   ' The add-word window opens with its right edge level with frmMain's.
                   Assert.Equal(f.Right, add.Right)
                   add.TextBox1.Text = "zebra"
                   add.btnOK.PerformClick()
                   Assert.False(add.Visible)
                   Assert.Contains("zebra", File.ReadAllLines(Path.Combine(DataFolder, "Dictionary.txt")))
                   f.mnuDictionaryAdd.PerformClick()
                   add.TextBox1.Text = "zebra"
                   Ui.AnswerMessage(DialogResult.OK)
                   add.btnOK.PerformClick()
                   ' A word already in Dictionary.txt is refused with this message.
                   Assert.Equal("The word already exist." & vbNewLine, Ui.LastMessage)
                   Ui.Raise(f.lvMostUsed, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   f.mnuDictionaryAdd.PerformClick()
                   add.TextBox1.Text = "zoo"
                   add.btnOK.PerformClick()
                   ' With lvMostUsed focused, the new word goes to History.txt, starting at count
                   ' 1.
                   Assert.Contains("zoo|1", File.ReadAllLines(Path.Combine(DataFolder, "History.txt")))
                   f.lvMostUsed.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "zoo").Selected = True
                   Ui.AnswerMessage(DialogResult.Yes)
                   f.mnuDictionaryDelete.PerformClick()
                   ' DoesNotContain on the lines compares whole lines, so only an exact zoo|1 line
                   ' would fail it.
                   Assert.DoesNotContain("zoo|1", File.ReadAllLines(Path.Combine(DataFolder, "History.txt")))
                   Ui.Raise(f.lvMostUsed, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   f.mnuDictionaryAdd.PerformClick()
                   add.btnCancel.PerformClick()
                   Assert.False(add.Visible)
                   ' Cancel hides the window and hands gActiveForm back to the main form, as
                   ' frmAddWord's Cancel handler does.
                   Assert.Equal(vkb.Common.ActiveForm.MainForm, vkb.Common.gActiveForm)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletingAsksAndRemovesTheWordFromItsListAndFile()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini(), history:="help|7")
                   f.mnuDictionaryDelete.PerformClick()
                   ' With no word selected, Delete asks nothing.
                   Assert.Null(Ui.LastMessage)
                   Type(f, VirtualKeys.Code.H, VirtualKeys.Code.E, VirtualKeys.Code.L)
                   Ui.Raise(f.lvAllWords, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   ' Items(1) is help in the sorted list hello, help, helper; the No answer leaves
                   ' all three in place.
                   f.lvAllWords.Items(1).Selected = True
                   Ui.AnswerMessage(DialogResult.No)
                   f.mnuDictionaryDelete.PerformClick()
                   Assert.Equal("Are you sure you want to delete" & vbCrLf & vbCrLf & "help", Ui.LastMessage)
                   Assert.Equal(3, f.lvAllWords.Items.Count)
                   Ui.AnswerMessage(DialogResult.Yes)
                   f.mnuDictionaryDelete.PerformClick()
                   Assert.Equal({"hello", "helper"}, Words(f.lvAllWords))
                   ' Because whole lines are compared, this passes even though the helper line
                   ' remains in the file.
                   Assert.DoesNotContain("help", File.ReadAllLines(Path.Combine(DataFolder, "Dictionary.txt")))
                   f.lvAllWords.Items(0).Selected = True
                   Ui.AnswerMessage(DialogResult.Yes)
                   f.mnuDictionaryDelete.PerformClick()
                   Assert.Equal({"helper"}, Words(f.lvAllWords))
                   Ui.Raise(f.lvMostUsed, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   ' help|7 is still in the history after leaving the main list, so each list's
                   ' delete touches only its own list and file.
                   f.lvMostUsed.Items(0).Selected = True
                   Ui.AnswerMessage(DialogResult.Yes)
                   f.mnuDictionaryDelete.PerformClick()
                   Assert.Empty(f.lvMostUsed.Items)
                   Assert.Empty(File.ReadAllLines(Path.Combine(DataFolder, "History.txt")))
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelArrangementFollowsTheMenuAndIsSaved()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Assert.True(f.mnuDictionaryHorizontal.Checked)
                   ' Horizontal, the default, stacks lvMostUsed below lvAllWords; Vertical puts
                   ' the two side by side with the same top.
                   Assert.True(f.lvMostUsed.Top > f.lvAllWords.Bottom)
                   f.mnuDictionaryVertical.PerformClick()
                   Assert.Equal(f.lvAllWords.Top, f.lvMostUsed.Top)
                   Assert.True(f.lvMostUsed.Left > f.lvAllWords.Left)
                   f.mnuDictionaryAlignToRight.PerformClick()
                   ' After Align to right, the word lists sit in the split container's first panel
                   ' and the keyboard in its second.
                   Assert.Same(f.spKeyboard.Panel1, f.lvAllWords.Parent)
                   Assert.Same(f.spKeyboard.Panel2, f.tblKeyboard.Parent)
                   f.mnuDictionaryMainList.PerformClick()
                   Assert.False(f.lvAllWords.Visible)
                   f.mnuDictionaryHistoryList.PerformClick()
                   Assert.True(f.lvAllWords.Visible)
                   Assert.False(f.lvMostUsed.Visible)
                   Type(f, VirtualKeys.Code.H)
                   Ui.Raise(f.lblTypedLetters, "Click", EventArgs.Empty)
                   ' Clicking the typed-letters label drops the word in progress and empties the
                   ' suggestions.
                   Assert.Equal("", f.lblTypedLetters.Text)
                   Assert.Empty(f.lvAllWords.Items)
                   Dim kbWidth As Integer = f.tblKeyboard.Width
                   f.Close()
                   Dim ini As String = File.ReadAllText(Ui.IniFile)
                   ' Closing writes the arrangement to the ini file as 0 or 1 flags. The next
                   ' start reads them back, and the keyboard keeps its width.
                   Assert.Contains("AutoCompleteSide=1", ini)
                   Assert.Contains("AutoCompleteOrientation=1", ini)
                   Assert.Contains("AutoCompleteHistoryListVisible=0", ini)
                   Assert.Contains("AutoCompleteMainListVisible=1", ini)
                   f = Ui.StartMain()
                   Assert.True(f.mnuDictionaryAlignToRight.Checked)
                   Assert.True(f.mnuDictionaryVertical.Checked)
                   Assert.False(f.lvMostUsed.Visible)
                   Assert.Equal(kbWidth, f.tblKeyboard.Width)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrefixSearchFindsTheFirstMatchIgnoringCase()
        Ui.Run(Sub()
                   Dim f = Ui.StartMain(Ui.Ini())
                   Dim search As MethodInfo = GetType(frmMain).GetMethod("BinarySearchWithPartialMatch", BindingFlags.NonPublic Or BindingFlags.Instance)
                   Dim find = Function(a As String(), v As String, ignoreCase As Boolean) CInt(search.Invoke(f, New Object() {a, v, ignoreCase}))
                   Dim sorted As String() = {"apple", "Apply", "apt", "banana", "band", "bandana"}
                   ' The search returns the first match, not just any match: APP, ignoring case,
                   ' matches both apple and Apply and gives 0. banda skips band, which is shorter,
                   ' and gives 5.
                   Assert.Equal(0, find(sorted, "APP", True))
                   Assert.Equal(3, find(sorted, "ban", True))
                   Assert.Equal(5, find(sorted, "banda", True))
                   Assert.Equal(-1, find(sorted, "cherry", True))
                   ' Compared case-sensitively, APP matches neither apple nor Apply, so the result
                   ' is -1, as it is for cherry, which nothing starts with.
                   Assert.Equal(-1, find(sorted, "APP", False))
                   ' The prefix is matched against the whole history line, so help|7 finds help|7x
                   ' at index 1 and not help|10, which differs after the bar.
                   Assert.Equal(1, find({"help|10", "help|7x", "helper|2"}, "help|7", True))
               End Sub)
    End Sub
End Class
