''' <summary>
''' Supplies interface text by numeric ID and writes it into Windows Forms windows, controls and
''' menus. Setting File loads the file's "ID=text" lines. GetText then looks each ID up in those
''' lines and falls back to the built-in defaults for any ID the file lacks. LocalizeForm walks the
''' form caption, nested controls, context menus and the main menu, and stores each element's
''' numeric ID in its Tag so later calls can localize it again after Text has been replaced. The
''' Replace*Variable methods fill the %s and %i placeholders in the returned text.
''' </summary>
Public NotInheritable Class Language
#Region "Private Members"

	''' <summary>
	''' Entries hold this as the literal two characters backslash and n, and both lookups turn it
	''' into CRLF.
	''' </summary>
	Private Const mstrNewLineEscape As String = "\n"
	Private Const mstrStringVar As String = "%s"
	Private Const mstrNumericVar As String = "%i"

	''' <summary>
	''' mUserdefinedStrings is filled only when File names an existing file, and
	''' mblnUserdefinedLanguage decides which source GetText reads; mControlTypes lists the control
	''' types whose Text LocalizeControls rewrites.
	''' </summary>
	Private Shared mDefaultStrings As New List(Of String), mUserdefinedStrings() As String, mblnUserdefinedLanguage As Boolean = False, mControlTypes As List(Of Type), mstrFile As String

#End Region

#Region "Constructors"

	''' <summary>
	''' The shared constructor runs once, before the class is first used, so the defaults and
	''' control types are ready before any lookup.
	''' </summary>
	Shared Sub New()
		mControlTypes = New List(Of Type)
		' Contains compares exact runtime types, so a control that derives from Button is not in
		' this list and keeps its text.
		mControlTypes.Add(GetType(Button))
		mControlTypes.Add(GetType(Label))
		mControlTypes.Add(GetType(CheckBox))
		mControlTypes.Add(GetType(RadioButton))
		mControlTypes.Add(GetType(GroupBox))
		mControlTypes.Add(GetType(TabPage))
		mControlTypes.Add(GetType(LinkLabel))

		' The key is the text before the first "=", so lookups find "2001" here; if an ID appeared
		' twice, the first entry would win.
		mDefaultStrings.Add("2001=&Hotkey Bar")
		mDefaultStrings.Add("2002=&Numeric Key")
		mDefaultStrings.Add("2003=Auto Complete &Panel")
		mDefaultStrings.Add("2004=&More Controls")
		mDefaultStrings.Add("2005=&Options...")
		mDefaultStrings.Add("2006=&Check for Updates...")
		mDefaultStrings.Add("2007=&About...")
		mDefaultStrings.Add("2008=E&xit")
		mDefaultStrings.Add("2009=Minimize")
		mDefaultStrings.Add("2010=&Title Bar")
		mDefaultStrings.Add("2011=&Donate...")

		mDefaultStrings.Add("2031=Keyboard")
		mDefaultStrings.Add("2032=New...")
		mDefaultStrings.Add("2033=Open...")
		mDefaultStrings.Add("2034=Edit...")
		mDefaultStrings.Add("2035=Default")
		mDefaultStrings.Add("2036=3D Keys")
		mDefaultStrings.Add("2037=Windows 7")
		mDefaultStrings.Add("2038=Get More...")

		mDefaultStrings.Add("2041=Hotkey Bar")

		mDefaultStrings.Add("2101=Options")
		mDefaultStrings.Add("2102=Start with Windows")
		mDefaultStrings.Add("2103=Enable key repeat")
		mDefaultStrings.Add("2104=Enable hotkey repeat")
		mDefaultStrings.Add("2110=Key spacing")
		mDefaultStrings.Add("2112=Play sound")
		mDefaultStrings.Add("2113=Sound")
		mDefaultStrings.Add("2120=Color")
		mDefaultStrings.Add("2121=Key foreground")
		mDefaultStrings.Add("2122=Key background")
		mDefaultStrings.Add("2123=Window background")
		mDefaultStrings.Add("2124=Hotkey bar background")
		mDefaultStrings.Add("2125=Title bar  background")
		mDefaultStrings.Add("2140=Font")
		mDefaultStrings.Add("2141=Change...")
		mDefaultStrings.Add("2151=Typing mode")
		mDefaultStrings.Add("2152=&Click on keys")
		mDefaultStrings.Add("2153=&Hover over keys")
		mDefaultStrings.Add("2154=H&over duration")
		mDefaultStrings.Add("2161=Enable auto complete")
		mDefaultStrings.Add("2162=Insert space after completed words")
		mDefaultStrings.Add("2201=OK")
		mDefaultStrings.Add("2202=Cancel")

		mDefaultStrings.Add("2301=About %s")
		mDefaultStrings.Add("2302=Programmed by: %s")
		mDefaultStrings.Add("2303=Version:")
		mDefaultStrings.Add("2304=Web site:")
		mDefaultStrings.Add("2305=e-mail:")
		mDefaultStrings.Add("2306=Visit now")
		mDefaultStrings.Add("2307=Contact me")
		mDefaultStrings.Add("2308=Donate With")

		mDefaultStrings.Add("2401=Define Hotkey")
		mDefaultStrings.Add("2402=Ctrl")
		mDefaultStrings.Add("2403=Shift")
		mDefaultStrings.Add("2404=Alt")
		mDefaultStrings.Add("2405=Win")
		mDefaultStrings.Add("2406=Tooltip")
		mDefaultStrings.Add("2407=Text")
		mDefaultStrings.Add("2408=Show icon")
		mDefaultStrings.Add("2409=Show text")

		mDefaultStrings.Add("2501=All words")
		mDefaultStrings.Add("2502=Most used")
		mDefaultStrings.Add("2503=Close")
		mDefaultStrings.Add("2504=Add New Word...")
		mDefaultStrings.Add("2505=Delete Selected Word")
		mDefaultStrings.Add("2506=Attach Options")
		mDefaultStrings.Add("2507=Always Visible")
		mDefaultStrings.Add("2508=Word to search, click to start over.")

		mDefaultStrings.Add("2551=Attach to Top")
		mDefaultStrings.Add("2552=Attach to Right")
		mDefaultStrings.Add("2553=Attach to Bottom")
		mDefaultStrings.Add("2554=Attach to Left")
		mDefaultStrings.Add("2555=Auto Attach")

		mDefaultStrings.Add("2601=Add new word")
		mDefaultStrings.Add("2651=Add...")
		mDefaultStrings.Add("2652=Delete")
		mDefaultStrings.Add("2653=Main List")
		mDefaultStrings.Add("2654=History List")

		mDefaultStrings.Add("2655=Vertical Panels")
		mDefaultStrings.Add("2656=Horizontal Panels")
		mDefaultStrings.Add("2657=Align To Left")
		mDefaultStrings.Add("2658=Align To Right")

		mDefaultStrings.Add("581=Update Found")
		mDefaultStrings.Add("582=New version of %s is available")
		mDefaultStrings.Add("583=Current version: %i")
		mDefaultStrings.Add("584=New version: %i")
		mDefaultStrings.Add("585=Download")

		mDefaultStrings.Add("2901=The word already exist.")
		mDefaultStrings.Add("2902=Are you sure you want to delete\n\n%s")


		mDefaultStrings.Add("916=An error occurred while checking for updates.")
		mDefaultStrings.Add("917=You are using the latest version.\nNo new version is available at this time.")
		mDefaultStrings.Add("918=Please report this error to the Author.\n\nPress Ctrl+C to copy this report!\nContinue execution?")
	End Sub

#End Region

#Region "Public Properties"

	''' <summary>
	''' Name of file where user strings are stored.
	''' </summary>
	Public Shared Property File() As String
		Get
			Return mstrFile
		End Get
		Set(Value As String)
			mstrFile = Value
			' If the file is missing, the flag turns false and GetText serves defaults only; any
			' lines loaded earlier stay in memory but are no longer read.
			mblnUserdefinedLanguage = IO.File.Exists(mstrFile)
			If mblnUserdefinedLanguage = True Then
				mUserdefinedStrings = IO.File.ReadAllLines(mstrFile, System.Text.Encoding.UTF8)
			End If
		End Set
	End Property

#End Region

#Region "Public Methods"

	''' <summary>
	''' Replaces the string variable with the given string.
	''' </summary>
	''' <param name="strRes">String to change the variable.</param>
	''' <param name="strValue">String to replace the string variable with.</param>
	''' <returns>The new string.</returns>
	Public Shared Function ReplaceStringVariable(ByVal strRes As String, ByVal strValue As String) As String
		' Every occurrence gets the same value, e.g. "About %s" with "X" gives "About X".
		Return strRes.Replace(mstrStringVar, strValue)
	End Function

	''' <summary>
	''' Replaces the string variables with the given strings.
	''' </summary>
	''' <param name="strRes">String to change the variable.</param>
	''' <param name="strValue">Strings to replace the string variables with.</param>
	''' <returns>The new string.</returns>
	Public Shared Function ReplaceStringVariable(ByVal strRes As String, ByVal strValue As String()) As String
		Dim intIndex As Integer, strLeft As String, strRight As String

		' Placeholders are filled left to right, one value per pass: "%s of %s" with {"a","b"}
		' gives "a of b". Extra values are ignored, and placeholders beyond the array length stay
		' in the text.
		For intCount As Integer = 0 To strValue.Length - 1
			intIndex = strRes.IndexOf(mstrStringVar)

			If intIndex >= 0 Then
				strLeft = strRes.Substring(0, intIndex)
				strRight = strRes.Substring(intIndex + mstrStringVar.Length)
				strRes = strLeft + strValue(intCount) + strRight
			End If
		Next

		Return strRes
	End Function

	''' <summary>
	''' Replaces the numeric variable with the given string.
	''' </summary>
	''' <param name="strRes">String to change the variable.</param>
	''' <param name="strValue">String to replace the numeric variable with.</param>
	''' <returns>The new string.</returns>
	Public Shared Function ReplaceNumericVariable(ByVal strRes As String, ByVal strValue As String) As String
		' Works like the single-value string version but for "%i", e.g. "New version: %i" with
		' "2.0" gives "New version: 2.0".
		Return strRes.Replace(mstrNumericVar, strValue)
	End Function

	''' <summary>
	''' Replaces the string variables with the given strings.
	''' </summary>
	''' <param name="strRes">String to change the variable.</param>
	''' <param name="strValue">Strings to replace the numeric variables with.</param>
	''' <returns>The new string.</returns>
	Public Shared Function ReplaceNumericVariable(ByVal strRes As String, ByVal strValue As String()) As String
		Dim intIndex As Integer, strLeft As String, strRight As String

		' Same one-value-per-placeholder scheme as the string-array overload, matching "%i"
		' instead.
		For intCount As Integer = 0 To strValue.Length - 1
			intIndex = strRes.IndexOf(mstrNumericVar)

			If intIndex >= 0 Then
				strLeft = strRes.Substring(0, intIndex)
				strRight = strRes.Substring(intIndex + mstrNumericVar.Length)
				strRes = strLeft + strValue(intCount) + strRight
			End If
		Next

		Return strRes
	End Function

	''' <summary>
	''' Gets the text belonging to the given ID.
	''' </summary>
	''' <param name="intID">ID of the text to get.</param>
	''' <returns>The text of the given ID.</returns>
	Public Shared Function GetText(ByVal intID As Integer) As String
		' With a loaded file, the lookup still reaches the defaults for any ID the file does not
		' define.
		If mblnUserdefinedLanguage = True Then
			Return GetUserdefinedText(intID)
		Else
			Return GetDefaultText(intID)
		End If
	End Function

	''' <summary>
	''' Localizes the given form.
	''' </summary>
	''' <param name="frm">Form to localize.</param>
	Public Shared Sub LocalizeForm(ByVal frm As Form)
		' The first call copies the designer Text into Tag, so a numeric Text such as "2101"
		' becomes the ID, and later calls still find it after Text has been replaced.
		If frm.Tag Is Nothing Then frm.Tag = frm.Text
		If IsNumeric(frm.Tag) Then frm.Text = GetText(CInt(frm.Tag))
		LocalizeControls(frm)
		If frm.ContextMenuStrip IsNot Nothing Then LocalizeContextMenu(frm.ContextMenuStrip)
		' Context menus attached to nested controls are reached separately, because
		' LocalizeControls only rewrites Text.
		LocalizeControlContextMenu(frm)
		If frm.MainMenuStrip IsNot Nothing Then LocalizeMenuStrip(frm.MainMenuStrip)
	End Sub

#End Region

#Region "Private Methods"

	''' <summary>
	''' A linear scan over the defaults; an ID with no entry yields an empty string.
	''' </summary>
	Private Shared Function GetDefaultText(ByVal intID As Integer) As String
		Dim strValue As String = String.Empty, strId As String = intID.ToString

		For Each strString As String In mDefaultStrings
			Dim intPos As Integer = strString.IndexOf("="c)

			If intPos >= 0 Then
				' The key is compared as text with intID.ToString, so a key written as "0581" or
				' with spaces around it does not match 581.
				If strString.Substring(0, intPos) = strId Then
					strValue = strString.Substring(intPos + 1)
					Exit For
				End If
			End If
		Next

		Return strValue.Replace(Language.mstrNewLineEscape, vbCrLf)
	End Function

	''' <summary>
	''' Lines without "=" are skipped, so blank lines do no harm, and a file that covers only some
	''' IDs still works through the fallback to defaults.
	''' </summary>
	Private Shared Function GetUserdefinedText(ByVal intID As Integer) As String
		Dim strValue As String = String.Empty, strId As String = intID.ToString
		Dim blnExists As Boolean

		For Each strString As String In mUserdefinedStrings
			Dim intPos As Integer = strString.IndexOf("="c)

			If intPos >= 0 Then
				If strString.Substring(0, intPos) = strId Then
					strValue = strString.Substring(intPos + 1)
					blnExists = True

					Exit For
				End If
			End If
		Next

		If blnExists = True Then
			' The newline escape is expanded first, and then one pair of enclosing quotes is
			' stripped, e.g. "\"Open\"" becomes Open.
			Return RemoveQuotations(strValue.Replace(Language.mstrNewLineEscape, vbCrLf))
		Else
			Return GetDefaultText(intID)
		End If
	End Function

	Private Shared Function RemoveQuotations(ByVal strValue As String) As String
		' A one-character value such as a lone quote is returned as is, since it has no pair to
		' strip.
		If strValue.Length < 2 Then
			Return strValue
		ElseIf strValue.StartsWith(ControlChars.Quote) = True AndAlso strValue.EndsWith(ControlChars.Quote) = True Then
			Return strValue.Substring(1, strValue.Length - 2)
		ElseIf strValue.StartsWith("'") = True AndAlso strValue.EndsWith("'") = True Then
			Return strValue.Substring(1, strValue.Length - 2)
		Else
			Return strValue
		End If
	End Function

	''' <summary>
	''' Recurses into every child that has children, so controls inside group boxes, tab pages and
	''' panels are covered.
	''' </summary>
	Private Shared Sub LocalizeControls(ByVal cContainer As Control)
		For Each ctrl As Control In cContainer.Controls
			If mControlTypes.Contains(ctrl.GetType) = True Then
				If ctrl.Tag Is Nothing Then ctrl.Tag = ctrl.Text
				If IsNumeric(ctrl.Tag) Then ctrl.Text = GetText(CInt(ctrl.Tag))
			End If
			If ctrl.Controls.Count > 0 Then LocalizeControls(ctrl)
		Next
	End Sub

	Private Shared Sub LocalizeMenuStrip(ByVal cMenuStrip As MenuStrip)
		Dim tmp As ToolStripDropDownItem

		' Top-level items change text only when their Tag is numeric, so a non-numeric Text is
		' kept.
		For Each mnu As ToolStripMenuItem In cMenuStrip.Items
			If mnu.Tag Is Nothing Then mnu.Tag = mnu.Text

			If IsNumeric(mnu.Tag) Then mnu.Text = GetText(CInt(mnu.Tag))

			For Each tmpDropDown In mnu.DropDownItems
				If TypeOf (tmpDropDown) Is ToolStripDropDownItem Then
					tmp = CType(tmpDropDown, ToolStripDropDownItem)

					' Drop-down items differ from top-level items: when the text is not numeric,
					' the Tag becomes "0" and GetText(0) is always called. With no entry for ID 0,
					' the text becomes empty.
					If tmp.Tag Is Nothing Then
						If IsNumeric(tmp.Text) = True Then
							tmp.Tag = tmp.Text
						Else
							tmp.Tag = "0"
						End If
					End If

					tmp.Text = GetText(CInt(tmp.Tag))
					' Items nested deeper than the first drop-down level go through
					' LocalizeSubMenu, which recurses on its own.
					For Each tmpSubItem In tmp.DropDownItems
						LocalizeSubMenu(tmpSubItem)
					Next
				End If
			Next
		Next
	End Sub

	Private Shared Sub LocalizeControlContextMenu(ByVal cContainer As Control)
		For Each ctrl As Control In cContainer.Controls
			If ctrl.ContextMenuStrip IsNot Nothing Then LocalizeContextMenu(ctrl.ContextMenuStrip)
			If ctrl.Controls.Count > 0 Then LocalizeControlContextMenu(ctrl)
		Next
	End Sub

	''' <summary>
	''' Localizes the given context menu.
	''' </summary>
	''' <param name="cContextMenuStrip">ContextMenu to localize.</param>
	Public Shared Sub LocalizeContextMenu(ByVal cContextMenuStrip As ContextMenuStrip)
		Dim mnuItem As ToolStripMenuItem

		' Items are enumerated as Object so that separators and other non-drop-down items can be
		' skipped by the type test.
		For Each mnu In cContextMenuStrip.Items
			If TypeOf (mnu) Is ToolStripDropDownItem Then
				mnuItem = CType(mnu, ToolStripMenuItem)

				If mnuItem.Tag Is Nothing Then
					If IsNumeric(mnuItem.Text) = True Then
						mnuItem.Tag = mnuItem.Text
					Else
						mnuItem.Tag = "0"
					End If
				End If

				mnuItem.Text = GetText(CInt(mnuItem.Tag))
				' LocalizeSubMenu sets this item's text again from the same Tag and then descends
				' into its children.
				If mnuItem.DropDownItems.Count > 0 Then LocalizeSubMenu(mnu)
			End If
		Next
	End Sub

	''' <summary>
	''' Takes Object because drop-down collections may hold separators; only drop-down items are
	''' handled, with the same Tag rule as the other menu methods.
	''' </summary>
	Private Shared Sub LocalizeSubMenu(ByVal s As Object)
		If TypeOf (s) Is ToolStripDropDownItem Then
			Dim mnuItem As ToolStripMenuItem = CType(s, ToolStripMenuItem)

			If mnuItem.Tag Is Nothing Then
				If IsNumeric(mnuItem.Text) = True Then
					mnuItem.Tag = mnuItem.Text
				Else
					mnuItem.Tag = "0"
				End If
			End If

			mnuItem.Text = GetText(CInt(mnuItem.Tag))

			If mnuItem.DropDownItems.Count > 0 Then
				' Recurses for each child, so a menu of any depth is localized.
				For i As Integer = 0 To mnuItem.DropDownItems.Count - 1
					LocalizeSubMenu(mnuItem.DropDownItems.Item(i))
				Next
			End If
		End If
	End Sub

#End Region
End Class
