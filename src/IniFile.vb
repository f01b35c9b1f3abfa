' Loads an INI-style text file into an in-memory list of sections. Each section holds its entries
' in order: real keys, commented-out keys, other comment lines and blank lines, so saving writes
' the file back with its layout intact. Read replaces all state and remembers the file name and
' encoding. ReadKey, WriteKey and the comment, delete and sort methods then query or edit that
' list, and each edit sets a changed flag. Save writes only when that flag is set, while SaveAs
' always writes and then adopts the new name. Lines before the first section header are kept,
' trimmed, as a header block written ahead of the sections.
Imports System.Text
Imports System.IO


#Region " IniFile "
Public Class IniFile

#Region " Private Fields "
    Private Const mstrLeftBracket As Char = "["c
    Private Const mstrRightBracket As Char = "]"c
    Private Const mstrEqualSign As Char = "="c
    Private Const mstrSemiColon As Char = ";"c
    Private Const mstrQuotationMark As Char = """"c
    Private Const mstrApostrophe As Char = "'"c
    Private Const mstrSpace As Char = " "c

    ''' <summary>
    ''' Sections in file order; duplicate names are kept, but GetSection only ever finds the first
    ''' one.
    ''' </summary>
    Private mlstSections As New List(Of Section)

    Private mstrFileName As String
    Private mstrFileHeader As String
    ''' <summary>
    ''' Set by the editing methods and cleared by Read and by a completed SaveFile; Save skips
    ''' writing while it is False.
    ''' </summary>
    Private mblnChanged As Boolean
    ''' <summary>
    ''' Prefix that marks a commented key, used both when Read recognises one and when Contents
    ''' writes one, so changing it between Read and Save rewrites commented keys with the new
    ''' prefix.
    ''' </summary>
    Private mstrCommentString As String = mstrSemiColon
    Private meFileEncoding As System.Text.Encoding = System.Text.Encoding.UTF8
#End Region

    Friend Property CommentString() As String
        Get
            Return mstrCommentString
        End Get
        Set(ByVal value As String)
            mstrCommentString = value
        End Set
    End Property

    Public Enum SortOption
        SortSectionNamesOnly
        SortKeysUnderAllSections
    End Enum

    Public Enum SortOrder
        Ascending
        Descending
    End Enum

#Region " Constructors/Destructors "
    ''' <summary>
    ''' Without a path the file name is gstrApplicationFolder followed by the assembly name and
    ''' ".ini". Nothing is loaded until Read is called, and Save writes nothing until an edit sets
    ''' the changed flag.
    ''' </summary>
    Public Sub New()
        mstrFileName = gstrApplicationFolder & My.Application.Info.AssemblyName & ".ini"
    End Sub

    ''' <summary>
    ''' Only records the name; Read must still be called to load the contents.
    ''' </summary>
    Public Sub New(ByVal strFileName As String)
        mstrFileName = strFileName
    End Sub
#End Region

#Region " Public Properties "
    Friend ReadOnly Property Sections() As List(Of Section)
        Get
            Return mlstSections
        End Get
    End Property

    Public ReadOnly Property SectionNames() As String()
        Get
            ' With no sections the upper bound is -1, which in Visual Basic yields an empty array
            ' rather than an error.
            Dim astrSectionNames(mlstSections.Count - 1) As String

            For introwndx As Integer = 0 To mlstSections.Count - 1
                astrSectionNames(introwndx) = mlstSections(introwndx).Name
            Next

            Return astrSectionNames
        End Get
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return mstrFileName
        End Get
    End Property
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Reads the file as UTF-8.
    ''' </summary>
    Public Sub Read(ByVal strFileName As String)
        Read(strFileName, System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Replaces, rather than merges, the current contents: the flag, header, name and section list
    ''' are reset before the file is looked at. If the file does not exist the object is left empty,
    ''' and a later Save after edits writes the file from scratch.
    ''' </summary>
    Public Sub Read(ByVal strFileName As String, ByVal eFileEncoding As System.Text.Encoding)
        Dim CurrentSection As Section = Nothing
        Dim intLoop As Integer
        Dim strLine As String
        Dim intEqualSignIndex As Integer
        Dim strLines() As String

        ' Save and SaveAs write with the encoding of the last Read, or UTF-8 before any Read.
        meFileEncoding = eFileEncoding

        Try

            mblnChanged = False
            mstrFileHeader = String.Empty
            mstrFileName = strFileName
            mlstSections.Clear()

            If File.Exists(strFileName) Then

                'read everything into a string array - helps weed out many special cases
                strLines = File.ReadAllLines(strFileName, eFileEncoding)

                'skip over initial comments and blank lines
                For intLoop = 0 To strLines.Length - 1
                    ' Each line is trimmed, so indentation is lost and header lines are written
                    ' back without it.
                    strLine = strLines(intLoop).Trim()
                    ' The first line starting with "[" ends the header, and the loop index still
                    ' points at that line, so the next loop starts on it and its first pass always
                    ' creates a section. If no line starts with "[", the index ends past the last
                    ' line and the second loop does not run.
                    If strLine.StartsWith(mstrLeftBracket) Then
                        Exit For
                    Else
                        ' Blank lines and comments before the first section go into the header,
                        ' each followed by a newline; SaveFile writes this header first,
                        ' unchanged.
                        mstrFileHeader &= strLine & Environment.NewLine
                    End If
                Next

                'read the rest of the file using section separators
                For intLoop = intLoop To strLines.Length - 1
                    strLine = strLines(intLoop).Trim()

                    ' Blank lines become EmptyLine entries so the spacing inside a section
                    ' survives a save. CurrentSection is never Nothing here, because the first
                    ' line this loop handles is always a section header.
                    If strLine.Length = 0 Then
                        CurrentSection.AddKey(String.Empty, String.Empty).Type = Key.Types.EmptyLine
                    Else
                        'characters at beginning of string don't matter while looking for the [ of a section header
                        If strLine.StartsWith(mstrLeftBracket) Then
                            ' Any later line starting with "[" opens a new section, and the
                            ' entries that follow belong to it until the next header.
                            CurrentSection = New Section(strLine)
                            mlstSections.Add(CurrentSection)
                        Else
                            ' Only the first "=" splits name from value, so "url=a=b" gives name
                            ' "url" and value "a=b".
                            intEqualSignIndex = strLine.IndexOf(mstrEqualSign)

                            ' The checks run in order: no "=" at all, then a leading comment
                            ' prefix, then a leading "=", then an ordinary key. So "; note"
                            ' becomes a CommentedLine, while "; Port = 80" becomes a CommentedKey
                            ' named "Port" with value "80".
                            If intEqualSignIndex < 0 Then
                                'there is no equal sign. this is a commented out line (it simplifies the code below to treat it as such)
                                CurrentSection.AddKey(strLine, String.Empty).Type = Key.Types.CommentedLine
                            ElseIf strLine.StartsWith(mstrCommentString) Then
                                'there is an equal sign. find out if this is a commented out key
                                CurrentSection.AddKey(strLine.Substring(mstrCommentString.Length, intEqualSignIndex - mstrCommentString.Length).Trim(), strLine.Substring(intEqualSignIndex + 1).Trim()).Type = Key.Types.CommentedKey
                            ElseIf strLine.StartsWith(mstrEqualSign) Then
                                ' A line starting with "=" has no name, so it is kept as a plain
                                ' line and written back as read.
                                CurrentSection.AddKey(strLine, String.Empty).Type = Key.Types.CommentedLine
                            Else
                                'if this is a normal line, chop it at the equals sign, trim it, and add the key
                                CurrentSection.AddKey(strLine.Substring(0, intEqualSignIndex).Trim(), strLine.Substring(intEqualSignIndex + 1).Trim()).Type = Key.Types.ActiveKey
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes to the current file name only when something changed since the last Read or save.
    ''' </summary>
    Public Sub Save()
        SaveFile(mstrFileName, mblnChanged)
    End Sub

    ''' <summary>
    ''' Always writes, even without changes. The new name is taken only after the write returns, so
    ''' an exception from SaveFile leaves the old name in place.
    ''' </summary>
    Public Sub SaveAs(ByVal strFileName As String)
        SaveFile(strFileName, True)
        mstrFileName = strFileName
    End Sub

    ''' <summary>
    ''' Overwrites the whole file: header first, then each section's text in list order. With
    ''' blnMustSave False nothing happens.
    ''' </summary>
    Private Sub SaveFile(ByVal strFileName As String, ByVal blnMustSave As Boolean)
        Dim CurrentSection As Section
        Dim writer As StreamWriter

        If blnMustSave Then

            Try
                ' False for append means an existing file is truncated; the encoding is the one
                ' from the last Read.
                writer = New StreamWriter(strFileName, False, meFileEncoding)

                'write file header
                writer.Write(mstrFileHeader)

                For Each CurrentSection In mlstSections
                    ' The default property Contents, given the current comment prefix, builds the
                    ' full text of one section.
                    writer.Write(CurrentSection(mstrCommentString))
                Next

                writer.Close()
                ' Cleared only after the writer is closed, so a failed write leaves the changes
                ' marked as unsaved.
                mblnChanged = False

            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns strDefaultValue when the section or key is missing. Section.GetKey also matches
    ''' commented keys, so a commented-out key's value is returned instead of the default.
    ''' </summary>
    Public Function ReadKey(ByVal strSectionName As String, ByVal strKeyName As String, ByVal strDefaultValue As String) As String
        Dim key As Key
        Dim Section As Section = GetSection(strSectionName)

        If Section Is Nothing Then
            Return strDefaultValue
        Else
            key = Section.GetKey(strKeyName)
            If key Is Nothing Then
                Return strDefaultValue
            Else
                ' One surrounding pair of quotes is removed, undoing what WriteKey added; for
                ' example a stored value of x and a space wrapped in double quotes comes back as x
                ' and a space.
                Return RemoveQuotations(key.Value)
            End If
        End If
    End Function

    ''' <summary>
    ''' Same lookup as ReadKey but returns the Key object itself, or Nothing. The value is not
    ''' unquoted, and changes made through the returned object do not set the changed flag.
    ''' </summary>
    Public Function GetKey(ByVal strSectionName As String, ByVal strKeyName As String) As Key
        Dim key As Key
        Dim Section As Section = GetSection(strSectionName)

        If Section Is Nothing Then
            Return Nothing
        Else
            key = Section.GetKey(strKeyName)
            If key Is Nothing Then
                Return Nothing
            Else
                Return key
            End If
        End If
    End Function

    ''' <summary>
    ''' Sets a key, creating the section or key as needed. An existing key keeps its type, so
    ''' writing to a commented key changes its value but leaves it commented.
    ''' </summary>
    Public Sub WriteKey(ByVal strSectionName As String, ByVal strKeyName As String, ByVal strKeyValue As String)
        Dim CurrentKey As Key
        Dim CurrentSection As Section

        'add quotations so leading or trailing spaces don't get trimmed later
        strKeyValue = AddQuotations(strKeyValue)

        CurrentSection = GetSection(strSectionName)
        If CurrentSection Is Nothing Then
            'section does not exist, create it
            CurrentSection = New Section("[" & strSectionName.Trim() & "]")
            ' New sections go to the end of the list, and new keys to the end of their section.
            mlstSections.Add(CurrentSection)
            CurrentSection.AddKey(strKeyName.Trim(), strKeyValue)
        Else
            'section already exists
            CurrentKey = CurrentSection.GetKey(strKeyName)
            If CurrentKey Is Nothing Then
                CurrentSection.AddKey(strKeyName.Trim(), strKeyValue)
            Else
                ' The value is stored already quoted where AddQuotations chose to, and Contents
                ' writes it as stored.
                CurrentKey.Value = strKeyValue
            End If
        End If

        ' Set even when the new value equals the old one.
        mblnChanged = True
    End Sub

    ''' <summary>
    ''' Removes only the first matching key, active or commented. A missing section or key is
    ''' ignored and leaves the flag unchanged.
    ''' </summary>
    Public Sub DeleteKey(ByVal strSectionName As String, ByVal strKeyName As String)
        Dim CurrentKey As Key
        Dim CurrentSection As Section

        CurrentSection = GetSection(strSectionName)
        If Not CurrentSection Is Nothing Then
            CurrentKey = CurrentSection.GetKey(strKeyName)
            If Not CurrentKey Is Nothing Then
                CurrentSection.DeleteKey(CurrentKey)
                mblnChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only an active key changes, and on save it is written with the comment prefix before its
    ''' name. A key that is already commented, or missing, leaves the flag unchanged.
    ''' </summary>
    Public Sub CommentKey(ByVal strSectionName As String, ByVal strKeyName As String)
        Dim CurrentKey As Key
        Dim CurrentSection As Section

        CurrentSection = GetSection(strSectionName)
        If Not CurrentSection Is Nothing Then
            CurrentKey = CurrentSection.GetKey(strKeyName)
            If Not CurrentKey Is Nothing Then
                If CurrentKey.Type = Key.Types.ActiveKey Then
                    CurrentKey.Type = Key.Types.CommentedKey
                    mblnChanged = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverse of CommentKey: only a CommentedKey becomes active again.
    ''' </summary>
    Public Sub UnCommentKey(ByVal strSectionName As String, ByVal strKeyName As String)
        Dim CurrentKey As Key
        Dim CurrentSection As Section

        CurrentSection = GetSection(strSectionName)
        If Not CurrentSection Is Nothing Then
            CurrentKey = CurrentSection.GetKey(strKeyName)
            If Not CurrentKey Is Nothing Then
                If CurrentKey.Type = Key.Types.CommentedKey Then
                    CurrentKey.Type = Key.Types.ActiveKey
                    mblnChanged = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns active and commented keys in file order, or an empty list for a missing section. The
    ''' list is new on each call, so adding or removing items in it does not change the section, but
    ''' the Key objects in it are the stored ones.
    ''' </summary>
    Public Function GetKeys(ByVal strSectionName As String) As List(Of Key)

        GetKeys = New List(Of Key)

        Dim CurrentSection As Section = GetSection(strSectionName)
        If Not CurrentSection Is Nothing Then
            GetKeys = CurrentSection.Keys
        End If
    End Function

    ''' <summary>
    ''' The name match ignores case and returns the first section found, or Nothing.
    ''' </summary>
    Friend Function GetSection(ByVal strSectionName As String) As Section
        GetSection = Nothing

        For Each CurrentSection As Section In mlstSections
            If String.Compare(CurrentSection.Name, strSectionName, True) = 0 Then
                GetSection = CurrentSection
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' The flag is set even when the section had no active keys.
    ''' </summary>
    Public Sub CommentSection(ByVal strSectionName As String)
        Dim CurrentSection As Section = GetSection(strSectionName)

        If Not CurrentSection Is Nothing Then
            CurrentSection.Comment()
            mblnChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Reactivates every commented key in the section, including keys that were already commented
    ''' in the file, not only those commented by CommentSection.
    ''' </summary>
    Public Sub UnCommentSection(ByVal strSectionName As String)
        Dim CurrentSection As Section = GetSection(strSectionName)

        If Not CurrentSection Is Nothing Then
            CurrentSection.UnComment()
            mblnChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Drops the section with all its entries, including its comment lines and blank lines.
    ''' </summary>
    Public Sub DeleteSection(ByVal strSectionName As String)
        Dim CurrentSection As Section = GetSection(strSectionName)

        If Not CurrentSection Is Nothing Then
            mlstSections.Remove(CurrentSection)
            mblnChanged = True
        End If
    End Sub

    ''' <summary>
    ''' SortKeysUnderAllSections sorts inside each section but leaves section order alone, and sets
    ''' the changed flag only if at least one section exists.
    ''' </summary>
    Public Sub Sort(ByVal eSortOption As SortOption, ByVal eOrder As SortOrder)
        Select Case eSortOption
            Case SortOption.SortSectionNamesOnly
                Dim SectionsComparer = New SectionsComparer(eOrder)
                ' List.Sort is not a stable sort, so sections whose names compare equal may change
                ' their relative order.
                mlstSections.Sort(SectionsComparer)
                mblnChanged = True
            Case SortOption.SortKeysUnderAllSections
                For Each CurrentSection In mlstSections
                    CurrentSection.Sort(eOrder)
                    mblnChanged = True
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Sorts one section's entries; a missing section is ignored.
    ''' </summary>
    Public Sub Sort(ByVal strSectionName As String, ByVal eOrder As SortOrder)
        Dim CurrentSection As Section = GetSection(strSectionName)

        If Not CurrentSection Is Nothing Then
            CurrentSection.Sort(eOrder)
            mblnChanged = True
        End If
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Strips one matching pair only. For example, ""a"" becomes "a", and """a""" becomes
    ''' ""a"". A lone quote is no pair and stays.
    ''' </summary>
    Private Function RemoveQuotations(ByVal strValue As String) As String
        ' Values shorter than two characters cannot hold a pair, so a lone quote mark is returned
        ' as is.
        If strValue.Length < 2 Then
            Return strValue
        ElseIf strValue.StartsWith(mstrQuotationMark) AndAlso strValue.EndsWith(mstrQuotationMark) Then
            Return strValue.Substring(1, strValue.Length - 2)
        ElseIf strValue.StartsWith(mstrApostrophe) AndAlso strValue.EndsWith(mstrApostrophe) Then
            Return strValue.Substring(1, strValue.Length - 2)
        Else
            Return strValue
        End If
    End Function

    ''' <summary>
    ''' Counterpart of RemoveQuotations. " x" becomes "" x"", so trimming on save and read
    ''' leaves the space inside the quotes. ""a"" becomes """a""", so ReadKey returns ""a"" with
    ''' its quotes, and 'a' becomes ""'a'"" for the same reason.
    ''' </summary>
    Private Function AddQuotations(ByVal strValue As String) As String
        If (strValue.StartsWith(mstrQuotationMark) AndAlso strValue.EndsWith(mstrQuotationMark)) OrElse (strValue.StartsWith(mstrApostrophe) AndAlso strValue.EndsWith(mstrApostrophe)) Then
            Return mstrQuotationMark & strValue & mstrQuotationMark
        ElseIf strValue.StartsWith(mstrSpace) OrElse strValue.EndsWith(mstrSpace) Then
            Return mstrQuotationMark & strValue & mstrQuotationMark
        Else
            ' Other values, including an empty string, are stored unchanged.
            Return strValue
        End If
    End Function

#End Region

#Region " Key Class "
    ''' <summary>
    ''' One line of a section. Besides real keys it also represents comment lines, whose Name holds
    ''' the whole trimmed line, and blank lines, whose name and value are empty; Type decides which.
    ''' </summary>
    Public Class Key
        Friend Enum Types
            ActiveKey
            CommentedKey
            CommentedLine
            EmptyLine
        End Enum

        Private meType As Types
        Private mstrName, mstrValue As String
        ''' <summary>
        ''' Kept in step by the Type setter. Setting Commented directly does not change Type, and
        ''' Contents and the lookups go by Type only.
        ''' </summary>
        Private mblnCommented As Boolean

        Public Sub New(ByVal strName As String, ByVal strValue As String)
            mstrName = strName
            ' Values are trimmed here but not by the Value setter; WriteKey's quoting keeps edge
            ' spaces inside quote marks so that neither this trim nor Read's can remove them.
            mstrValue = strValue.Trim()
            mblnCommented = False
            meType = Types.ActiveKey
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mstrName
            End Get
        End Property

        Public Property Value() As String
            Get
                Return mstrValue
            End Get
            Set(ByVal Value As String)
                mstrValue = Value
            End Set
        End Property

        Public Property Commented() As Boolean
            Get
                Return mblnCommented
            End Get
            Set(ByVal Value As Boolean)
                mblnCommented = Value
            End Set
        End Property

        Friend Property Type() As Types
            Get
                Return meType
            End Get
            Set(ByVal Value As Types)
                meType = Value
                ' Only CommentedKey counts as commented; CommentedLine and EmptyLine set Commented
                ' to False.
                If Value = Types.CommentedKey Then
                    mblnCommented = True
                Else
                    mblnCommented = False
                End If
            End Set
        End Property
    End Class
#End Region

#Region " Section Class "
    ''' <summary>
    ''' One section: its name, any text after the closing bracket, and its entries in file order,
    ''' which Contents turns back into text.
    ''' </summary>
    Friend Class Section
        Private mstrCharactersAfterName, mstrName As String
        Private mlstKeys As List(Of Key)

        Public Sub New(ByVal strName As String)
            ' strName is the whole header line including brackets, so "[ Main ]" gives the name
            ' "Main".
            If strName.EndsWith(mstrRightBracket.ToString()) Then
                'usual case - a section header has only brackets and spaces before the name, and nothing after
                mstrName = strName.Substring(1, strName.Length - 2).Trim()
                mstrCharactersAfterName = String.Empty
            ElseIf strName.Contains(mstrRightBracket.ToString()) Then
                'strange case - a section header has some other characters after the right bracket. this really should not happen but I am adding support for it
                '  anyway in the hopes that it will make the class more useful to more people.
                Dim intRightBracket As Integer = strName.IndexOf(mstrRightBracket)
                ' For "[Main] ; note" the name is "Main", and " ; note" is kept and appended after
                ' the bracket when saved. Unlike the other cases, the name here is not trimmed.
                mstrName = strName.Substring(1, intRightBracket - 1)
                mstrCharactersAfterName = strName.Substring(intRightBracket + 1)
            Else
                'really strange case - a section header (identified by its leading left bracket) has no right bracket. this really should not happen,
                ' but we'll treat the whole string after the left bracket like the name. this will help contain the damage done by finding false
                ' left brackets in the first phase of the parser.
                mstrName = strName.Substring(1).Trim()
                mstrCharactersAfterName = String.Empty
            End If
            mlstKeys = New List(Of Key)
        End Sub

        ''' <summary>
        ''' Filters out comment lines and blank lines, keeping active and commented keys in order,
        ''' in a new list on each call.
        ''' </summary>
        Public ReadOnly Property Keys() As List(Of Key)
            Get
                Keys = New List(Of Key)

                For Each CurrentKey As Key In mlstKeys
                    If CurrentKey.Type = Key.Types.ActiveKey OrElse CurrentKey.Type = Key.Types.CommentedKey Then
                        Keys.Add(CurrentKey)
                    End If
                Next
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return mstrName
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the section text: the header, then one line per entry according to its type,
        ''' each ending with Environment.NewLine.
        ''' </summary>
        Default Public ReadOnly Property Contents(ByVal strCommentString As String) As String
            Get
                Dim sb As New StringBuilder

                sb.Append(mstrLeftBracket & mstrName & mstrRightBracket & mstrCharactersAfterName & Environment.NewLine)

                For Each CurrentKey As Key In mlstKeys
                    Select Case CurrentKey.Type
                        Case Key.Types.ActiveKey
                            ' An active key with an empty value is left out, so it vanishes from
                            ' the file after a save; a commented key is written even when its
                            ' value is empty.
                            If CurrentKey.Value <> String.Empty Then
                                sb.Append(CurrentKey.Name & mstrEqualSign & CurrentKey.Value & Environment.NewLine)
                            End If
                        Case Key.Types.CommentedKey
                            sb.Append(strCommentString & CurrentKey.Name & mstrEqualSign & CurrentKey.Value & Environment.NewLine)
                        Case Key.Types.CommentedLine
                            ' Comment lines were stored with the whole line as Name, so they come
                            ' back as read, trimmed.
                            sb.Append(CurrentKey.Name & Environment.NewLine)
                        Case Key.Types.EmptyLine
                            sb.Append(Environment.NewLine)
                    End Select

                Next

                Return sb.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Appends a new active key and returns it so the caller can change its Type, as Read does.
        ''' </summary>
        Public Function AddKey(ByVal strKeyName As String, ByVal strKeyValue As String) As Key
            Dim CurrentKey As New Key(strKeyName, strKeyValue)

            mlstKeys.Add(CurrentKey)
            Return CurrentKey
        End Function

        ''' <summary>
        ''' Appends an existing Key object as is, without trimming its value.
        ''' </summary>
        Public Sub AddKey(ByVal cKey As Key)
            mlstKeys.Add(cKey)
        End Sub

        Public Sub DeleteKey(ByVal cKey As Key)
            mlstKeys.Remove(cKey)
        End Sub

        ''' <summary>
        ''' Case-insensitive match against active and commented keys only, first match wins, so
        ''' comment lines are never returned even when their text matches.
        ''' </summary>
        Public Function GetKey(ByVal strKeyName As String) As Key
            GetKey = Nothing

            For Each CurrentKey As Key In mlstKeys
                If CurrentKey.Type = Key.Types.ActiveKey OrElse CurrentKey.Type = Key.Types.CommentedKey Then
                    If String.Compare(CurrentKey.Name, strKeyName, True) = 0 Then
                        GetKey = CurrentKey
                        Exit For
                    End If
                End If
            Next
        End Function

        ''' <summary>
        ''' Only active keys change; comment lines and blank lines are left alone, and the header
        ''' line is still written uncommented.
        ''' </summary>
        Public Sub Comment()
            For Each CurrentKey As Key In mlstKeys
                If CurrentKey.Type = Key.Types.ActiveKey Then
                    CurrentKey.Type = Key.Types.CommentedKey
                End If
            Next

        End Sub

        Public Sub UnComment()
            For Each CurrentKey As Key In mlstKeys
                If CurrentKey.Type = Key.Types.CommentedKey Then
                    CurrentKey.Type = Key.Types.ActiveKey
                End If
            Next
        End Sub

        ''' <summary>
        ''' The whole entry list is sorted, including comment lines and blank lines, which are
        ''' ordered by their stored text. Blank lines have an empty name, so they come first in
        ''' ascending order.
        ''' </summary>
        Public Sub Sort(ByVal eOrder As IniFile.SortOrder)
            mlstKeys.Sort(New KeysComparer(eOrder))
        End Sub

        ''' <summary>
        ''' Orders keys by name, numerically when both names are numeric and case-insensitively as
        ''' text otherwise.
        ''' </summary>
        Private Class KeysComparer
            Implements IComparer(Of Key)

            Private mSortOrder As SortOrder

            Public Sub New(ByVal eSortOrder As SortOrder)
                mSortOrder = eSortOrder
            End Sub

            Public Function Compare(ByVal x As Key, ByVal y As Key) As Integer Implements System.Collections.Generic.IComparer(Of Key).Compare
                ' if both items are numeric then sort numerically
                ' otherwise sort alphabetically

                If IsNumeric(x.Name) AndAlso IsNumeric(y.Name) Then
                    If mSortOrder = SortOrder.Ascending Then

                        ' Comparing "2" with "10" numerically puts 2 first when ascending, where
                        ' text order would put "10" first. A numeric name against a non-numeric
                        ' one falls back to text order.
                        Return CInt(x.Name).CompareTo(CInt(y.Name))

                    Else

                        Return CInt(y.Name).CompareTo(CInt(x.Name))
                    End If

                Else

                    If mSortOrder = SortOrder.Ascending Then
                        Return String.Compare(x.Name, y.Name, True)
                    Else
                        Return String.Compare(y.Name, x.Name, True)
                    End If
                End If
            End Function
        End Class
    End Class
#End Region

#Region " Sections Comparer "
    ''' <summary>
    ''' Same ordering rule as KeysComparer, applied to section names.
    ''' </summary>
    Private Class SectionsComparer
        Implements IComparer(Of Section)

        Private mSortOrder As SortOrder

        Public Sub New(ByVal eSortOrder As SortOrder)
            mSortOrder = eSortOrder
        End Sub

        Public Function Compare(ByVal x As Section, ByVal y As Section) As Integer Implements System.Collections.Generic.IComparer(Of IniFile.Section).Compare
            ' if both items are numeric then sort numerically
            ' otherwise sort alphabetically

            If IsNumeric(x.Name) AndAlso IsNumeric(y.Name) Then
                ' Descending swaps the operands, for both the numeric and the text comparison.
                If mSortOrder = SortOrder.Ascending Then

                    Return CInt(x.Name).CompareTo(CInt(y.Name))

                Else

                    Return CInt(y.Name).CompareTo(CInt(x.Name))
                End If

            Else

                If mSortOrder = SortOrder.Ascending Then
                    Return String.Compare(x.Name, y.Name, True)
                Else
                    Return String.Compare(y.Name, x.Name, True)
                End If
            End If
        End Function
    End Class
#End Region

End Class
#End Region
