''' <summary>
''' Collects string helpers in TGWString and keeps one shared instance, GWStr, that callers use
''' without making their own object. The helpers split and rejoin delimited tokens, cut text at
''' delimiters, take lines off a CRLF block, strip matching braces or quotes, fill placeholders in
''' order, and split Windows paths at backslashes. Several take the string ByRef and change the
''' caller's variable. ToColl relies on this: it calls ExtractLine until the block is empty.
''' </summary>
Module GWString
    Public GWStr As New TGWString

Public Class TGWString
	Private InternalString As String

	''' <summary>
	''' Swaps German umlauts and ß for their HTML entities. No replacement text contains a searched
	''' character, so the order of the steps does not matter.
	''' </summary>
	Public Function HTMLUmlaute(ByVal rein As String) As String
		rein = rein.Replace("Ä", "&Auml;")
		rein = rein.Replace("Ö", "&Ouml;")
		rein = rein.Replace("Ü", "&Uuml;")
		rein = rein.Replace("ä", "&auml;")
		rein = rein.Replace("ö", "&ouml;")
		rein = rein.Replace("ü", "&uuml;")
		rein = rein.Replace("ß", "&szlig;")
		Return rein
	End Function

	''' <summary>
	''' Token numbers start at 1: "a;b;c" with ";" and n = 2 gives "b", while n = 0 or n = 4 gives
	''' "".
	''' </summary>
	Public Function TokenAtNr(ByVal rein As String, ByVal delim As String, ByVal n As Integer) As String
        Dim token As String()

		If n < 1 Then
			Return ""
		End If
		token = Split(rein, delim)
		If n > token.Length Then
			Return ""
		End If
		Return token(n - 1)
	End Function

	Public Function TokenReplaceAtNr(ByRef RefStr As String, ByVal muster As String, ByVal delim As String, ByVal n As Integer) As Boolean
        Dim token As String()

		token = Split(RefStr, delim)
		TokenReplaceAtNr = False
		' Numbering starts at 1, as in TokenAtNr. For "a;b;c", n = 2 and muster "x", RefStr
		' becomes "a;x;c" and the result is True. If n is out of range, RefStr is left as it was
		' and the result is False.
		If n > 0 And n <= token.Length Then
			token(n - 1) = muster
			RefStr = Join(token, delim)
			TokenReplaceAtNr = True
		End If
	End Function

	Public Function TokenGetPos(ByVal rein As String, ByVal n As Long) As Long

	End Function

	Public Function TokenGetNr(ByVal rein As String, ByVal muster As String, ByVal delim As String) As Long
        Dim id As Long
        Dim Token As String()

		' Contains is a cheap pre-check before splitting. Tokens are trimmed before the compare,
		' so "a; b ;c" searched for "b" gives 2. A miss gives -1.
		If rein.Contains(muster) Then
			Token = Split(rein, delim)
			For id = 0 To Token.Length - 1
                If Token(id).Trim = muster Then
                    Return id + 1
                End If
            Next
		End If
		TokenGetNr = -1
	End Function

	Public Function Copy2Delim(ByVal rein As String, ByVal delim As String) As String
        Dim ix As Long

		' "key = value" with "=" gives "key". If delim is absent, the whole input comes back
		' untrimmed.
		ix = rein.IndexOf(delim)
		If ix = -1 Then
			Return rein
		End If
		Return rein.Substring(0, ix).Trim
	End Function
	Public Function CopyFromDelim(ByVal txt As String, ByVal delim As String) As String
        Dim ix As Long

        ix = txt.IndexOf(delim)
		' IndexOf("") is 0, so the empty-delim check is what keeps an empty delimiter from cutting
		' off the first character. "key= value" with "=" gives "value".
		If ix = -1 Or delim = "" Or ix + 1 > txt.Length Then
			Return txt
		End If
		Return txt.Substring(ix + 1).Trim
	End Function
	Public Function CopyFromRightDelim(ByVal quelle As String, ByVal muster As String) As String
        Dim ix As Long

		ix = quelle.LastIndexOf(muster)
		' When muster is absent, the whole text is returned.
		If ix = -1 Then
			Return quelle
		End If
        ' "C:\a\b.txt" with "\" gives "b.txt". The result is not trimmed.
        Return quelle.Substring(ix + 1)
	End Function

	Public Function ExtractLine(ByRef Block As String) As String
        Dim Pos As Long

        ' Substring(Pos + 1) keeps the LF of the CRLF, and Trim then removes it along with any
        ' blank lines that follow. So "a" CRLF CRLF "b" yields "a" and leaves Block as "b". The
        ' last line comes back untrimmed, and Block is emptied, which ends the ToColl loop.
        Pos = Block.IndexOf(vbCrLf)
		If Pos >= 0 Then
            ExtractLine = Block.Substring(0, Pos).Trim
			Block = Block.Substring(Pos + 1).Trim
		Else
			ExtractLine = Block
			Block = ""
		End If
	End Function

	Public Sub KillLeadingCRLF(ByRef ModString As String)
		' Removes only one leading CRLF, which is two characters.
		If ModString.StartsWith(vbCrLf) Then
			ModString = ModString.Substring(2)
		End If
	End Sub
	Public Shared Function KillBraces(ByVal rein As String, ByVal OpenBrace As String) As String
        Dim CloseBrace As String

		Select Case OpenBrace
			Case "("
                CloseBrace = ")"
			Case "["
                CloseBrace = "]"
            Case "{"
                CloseBrace = "}"
            Case "<"
                CloseBrace = ">"
            Case "'"
                CloseBrace = "'"
            Case """"
                CloseBrace = """"
            Case Else
                Return rein
		End Select

        If rein.StartsWith(OpenBrace) Then
            If rein.EndsWith(CloseBrace) And rein.Length > 1 Then
                ' "(a)" becomes "a", but only when both braces are present. A lone "'" is one
                ' brace, not two, and stays.
                Return rein.Substring(OpenBrace.Length, rein.Length - 2 * OpenBrace.Length)
            End If
        End If
        Return rein
    End Function

    Public Function CutRight(ByVal txt As String, ByVal l As Integer) As String
        ' "abcdef" with l = 2 gives "abcd". If l equals the length, l is longer, or l is below 1,
        ' the result is "".
        If txt.Length < l Or l < 1 Then
            CutRight = ""
        Else
            CutRight = txt.Substring(0, txt.Length - l)
        End If
    End Function

    Public Function DelQuoteBraces(ByVal rein As String) As String
        ' Empty input makes Substring(0, 1) throw. A lone quote makes Substring(1, -1) throw. In
        ' both cases the handler returns "".
        On Error GoTo L0
        rein = rein.Trim()
        If rein.Substring(0, 1) = """" Then
            If rein.Substring(rein.Length - 1, 1) = """" Then
                DelQuoteBraces = rein.Substring(1, rein.Length - 2)
            Else
                ' If there is an opening quote but no closing one, only the leading quote is
                ' dropped.
                DelQuoteBraces = rein.Substring(1)
            End If
        Else
            DelQuoteBraces = rein
        End If
        Exit Function

L0:
        Err.Clear()
        DelQuoteBraces = ""
    End Function

    Public Sub ReplaceFirst(ByRef ziel As String, ByVal muster As String, ByVal einf As String)
        Dim Pos As Integer

        If muster = "" Then Exit Sub
        If ziel = "" Then Exit Sub
        ' Only the first occurrence is replaced. If muster or ziel is empty, ziel is left
        ' unchanged.
        Pos = ziel.IndexOf(muster)
        If Pos >= 0 Then
            ziel = ziel.Remove(Pos, muster.Length)
            ziel = ziel.Insert(Pos, einf)
        End If
    End Sub

    Public Sub sprintf(ByRef str As String, ByVal muster As String)
        ' Each call fills the leftmost "%s", so repeated calls fill placeholders in order: "%s-%s"
        ' with "a" and then "b" becomes "a-b".
        ReplaceFirst(str, "%s", muster)
    End Sub

    Public Function InsPos(ByVal quelle As String, ByVal pos As Integer, ByVal einf As String) As String
        ' If pos equals the length, einf is appended. If pos is negative or past the end, quelle
        ' comes back unchanged.
        If quelle.Length < pos Or pos < 0 Then
            InsPos = quelle
        Else
            InsPos = quelle.Substring(0, pos) + einf + quelle.Substring(pos)
        End If
    End Function

    Public Function Komma2PointAll(ByVal rein As String) As String
        ' Turns every decimal comma into a point, so "3,5" becomes "3.5".
        Return rein.Replace(",", ".")
    End Function

    Public Function CompareLCase(ByVal s1 As String, ByVal s2 As String) As Boolean
        CompareLCase = Trim(s1.ToLower()) = Trim(s2.ToLower())
    End Function

    ''' <summary>
    ''' Nothing and DBNull both give "". Any other value goes through CType to String.
    ''' </summary>
    Public Function CStrNull(ByVal inp As Object) As String
        CStrNull = ""
        If IsNothing(inp) Then
            Exit Function
        End If
        If IsDBNull(inp) Then
            Exit Function
        End If
        CStrNull = CType(inp, String)
    End Function

    Public Function ToPoint(ByVal inp As Object) As String
        On Error GoTo L0
        If IsNothing(inp) Then
            ToPoint = ""
            Exit Function
        End If
        ' A string starting with "." or "," gets a leading zero, so ",5" becomes "0,5". An empty
        ' string throws on Substring, and the handler returns "0".
        If TypeName(inp) = "String" Then
            If inp.ToString().Substring(0, 1) = "." Or inp.ToString().Substring(0, 1) = "," Then
                inp = "0" + inp.ToString()
            End If
        End If
        ToPoint = inp.ToString()
        Exit Function

L0:
        ToPoint = "0"
    End Function

    Public Function DirExtractFName(ByVal fn As String) As String
        Dim tokens() As String

        ' "C:\a\b.txt" gives "b.txt". A name with no backslash comes back whole.
        tokens = Split(fn, "\")
        DirExtractFName = tokens(UBound(tokens))
    End Function

    Public Function DirExtractPath(ByVal fn As String) As String
        Dim tokens() As String

        tokens = Split(fn, "\")
        ' Blanking the last segment keeps the trailing separator after Join, so "C:\a\b.txt" gives
        ' "C:\a\".
        tokens(UBound(tokens)) = ""
        DirExtractPath = Join(tokens, "\")
    End Function

    Public Function DirAppDir() As String
        ' Location is the file system path of the program, unlike CodeBase, which is a URI.
        DirAppDir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    Public Function DirCheck(ByVal Path As String) As String
        ' Makes sure the path ends in a backslash so a file name can be appended directly.
        If Not Path.EndsWith("\") Then
            Path = Path + "\"
        End If
        DirCheck = Path
    End Function

    Public Sub ToColl(ByVal rein As String, ByRef ZielColl As Collection)
        ' Cleared first, so the collection holds only the lines of this text.
        ZielColl.Clear()
        Do While Not rein = ""
            ZielColl.Add(ExtractLine(rein))
        Loop
    End Sub

    Public Sub SetCharAt(ByRef ModString As String, ByVal pos As Long, ByVal c As Char)
        ' A position at or past the end is ignored. Strings are immutable, so the character is
        ' replaced by a Remove and an Insert, which are skipped when the character is already c.
        If pos >= ModString.Length Then
            Exit Sub
        End If
        If ModString(pos) <> c Then
            ModString = ModString.Remove(pos, 1)
            ModString = ModString.Insert(pos, CStr(c))
        End If
    End Sub

    Public Function GetCharAt(ByRef rein As String, ByVal pos As Long) As Char
        Return rein.Substring(pos, 1)
    End Function

    Public Function FormatFixWidth(ByVal rein As Object, ByVal formatstr As String, ByVal platz As Integer, ByVal fillchar As String, ByVal RightSide As Boolean) As String
        If RightSide Then
            ' Format applies formatstr, and the text is then padded to platz with the first
            ' character of fillchar. Format(7, "000") with width 5 and "*" on the left gives
            ' "**007". Longer text is not cut.
            Return CStr(Format(rein, formatstr)).PadRight(platz, CChar(fillchar))
        Else
            Return CStr(Format(rein, formatstr)).PadLeft(platz, CChar(fillchar))
        End If
    End Function
End Class
End Module
