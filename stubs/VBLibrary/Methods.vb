' Stand-in for the VB6 migration runtime (VBLibrary): VB6 statements and functions, arrays, files, String * n.
Namespace VBLibrary

    Public Module VB6Methods

        Private ReadOnly s_ptBR As New System.Globalization.CultureInfo("pt-BR")

        ''' <summary>VB6 Load: raises the form's Load; then, when no message loop runs yet,
        ''' runs one until the form is closed.</summary>
        Public Sub Load6(ByVal form As Object)
            Dim f As Form = DirectCast(form, Form)
            Dim vf As VB6Form = TryCast(f, VB6Form)
            If vf IsNot Nothing Then
                vf.LoadForm()
                If vf.IsUnloaded Then Exit Sub
            End If
            If Application.MessageLoop Then Exit Sub
            ' Runs the form's messages until it is closed. Not Application.Run: under Mono, such a
            ' loop run inside another (after a modal box MessageLoop reads False) ends both.
            If Not f.Visible Then f.Show()
            Do While Not f.IsDisposed
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Sub

        ''' <summary>VB6 Unload: QueryUnload (mode 1) and Unload, honouring Cancel; then the form
        ''' is closed and disposed (a modal Show(1) returns).</summary>
        Public Sub Unload6(ByVal form As Object)
            Dim vf As VB6Form = TryCast(form, VB6Form)
            If vf IsNot Nothing Then
                vf.DoUnload(1)
            ElseIf TypeOf form Is Form Then
                DirectCast(form, Form).Close()
            End If
        End Sub

        Public Function MsgBox6(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
            Return MsgBox(Prompt, Buttons, Title)
        End Function

        ''' <summary>String: its length; Nothing: 0; a structure: its unmanaged size.</summary>
        Public Function Len6(ByVal Expression As Object) As Integer
            If Expression Is Nothing Then Return 0
            If TypeOf Expression Is String Then Return DirectCast(Expression, String).Length
            If TypeOf Expression Is ValueType Then
                Try
                    Return Runtime.InteropServices.Marshal.SizeOf(Expression)
                Catch
                End Try
            End If
            Return Convert.ToString(Expression).Length
        End Function

        Public Sub DoEvents6()
            Application.DoEvents()
        End Sub

        ''' <summary>Number copies of the first character of Character.</summary>
        Public Function String6(ByVal Number As Integer, ByVal Character As Object) As String
            ' A numeric Character is taken as its digits, so String6(3, 65) gives "666". VB6
            ' String treats a number as a character code and gives "AAA".
            Return StrDup(Number, Convert.ToString(Character).Chars(0))
        End Function

        Public Function IsNumeric6(ByVal Expression As Object) As Boolean
            Return IsNumeric(Expression)
        End Function

        ''' <summary>Dates are read day first (dd/mm/yyyy).</summary>
        Public Function IsDate6(ByVal Expression As Object) As Boolean
            If TypeOf Expression Is Date Then Return True
            Dim d As Date
            Return TryParseDate(Convert.ToString(Expression), d)
        End Function

        Private Function TryParseDate(ByVal s As String, ByRef d As Date) As Boolean
            If String.IsNullOrEmpty(s) Then Return False
            ' Dates are always read with pt-BR rules, whereas VB6 IsDate and Format read them by
            ' the system locale.
            Return Date.TryParse(s, s_ptBR, System.Globalization.DateTimeStyles.AllowWhiteSpaces, d)
        End Function

        ''' <summary>VB6 Format: date formats (m = month, n = minute), "@"/"&amp;" string masks
        ''' filled right to left, and numeric formats.</summary>
        Public Function Format6(ByVal Expression As Object, Optional ByVal Style As String = "", Optional ByVal DayOfWeek As Integer = 0, Optional ByVal WeekOfYear As Integer = 0) As String
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return ""
            Dim s As String = Convert.ToString(Expression)
            If String.IsNullOrEmpty(Style) Then Return s
            If IsStringMask(Style) Then Return FormatStringMask(s, Style)
            If IsDateFormat(Style) Then
                Dim d As Date
                If TypeOf Expression Is Date Then
                    d = DirectCast(Expression, Date)
                ElseIf Not TryParseDate(s, d) Then
                    Return s
                End If
                Return d.ToString(DotNetDateFormat(Style))
            End If
            If TypeOf Expression Is String Then
                If Not IsNumeric(s) Then Return s
                ' Style goes to Double.ToString as a .NET format string. VB6 named formats such as
                ' "Fixed", "Standard" or "Currency" are not recognised by name.
                Return CDbl(s).ToString(Style)
            End If
            If TypeOf Expression Is Date Then Return s
            Return CDbl(Expression).ToString(Style)
        End Function

        Private Function IsStringMask(ByVal style As String) As Boolean
            Dim plain As String = System.Text.RegularExpressions.Regex.Replace(style, "\\.|""[^""]*""", "")
            Return plain.IndexOfAny("@&".ToCharArray()) >= 0 OrElse plain.Trim("<>!".ToCharArray()) = ""
        End Function

        Private Function IsDateFormat(ByVal style As String) As Boolean
            Return System.Text.RegularExpressions.Regex.IsMatch(style, "^[dmyhnsDMYHNS/:.\- ]+$") AndAlso
                   style.IndexOfAny("dmyDMY".ToCharArray()) >= 0
        End Function

        ''' <summary>VB6 date tokens to .NET: m/mm = month (minutes right after an hour), n = minute, h = hour.</summary>
        Private Function DotNetDateFormat(ByVal style As String) As String
            Dim sb As New System.Text.StringBuilder
            Dim lastLetter As Char = " "c
            Dim i As Integer = 0
            Do While i < style.Length
                Dim c As Char = Char.ToLowerInvariant(style(i))
                Dim n As Integer = 1
                Do While i + n < style.Length AndAlso Char.ToLowerInvariant(style(i + n)) = c
                    n += 1
                Loop
                Select Case c
                    Case "d"c : sb.Append("d"c, n)
                    Case "y"c : sb.Append(If(n <= 2, "yy", "yyyy"))
                    Case "m"c : sb.Append(If(lastLetter = "h"c AndAlso n <= 2, "m"c, "M"c), n)
                    Case "n"c : sb.Append("m"c, n)
                    Case "h"c : sb.Append("H"c, n)
                    Case "s"c : sb.Append("s"c, n)
                    Case Else : sb.Append("\"c).Append(style(i), n)
                End Select
                If Char.IsLetter(c) Then lastLetter = c
                i += n
            Loop
            Return sb.ToString()
        End Function

        ''' <summary>"@" = a character or a space, "&amp;" = a character or nothing, "\x" and quoted
        ''' text are literals, "&lt;"/"&gt;" change case, "!" fills left to right (default right to left).</summary>
        Private Function FormatStringMask(ByVal s As String, ByVal mask As String) As String
            Dim tokens As New List(Of String)
            Dim leftToRight As Boolean
            Dim i As Integer = 0
            Do While i < mask.Length
                Dim c As Char = mask(i)
                Select Case c
                    Case "@"c, "&"c : tokens.Add(c)
                    Case "<"c : s = s.ToLower()
                    Case ">"c : s = s.ToUpper()
                    Case "!"c : leftToRight = True
                    Case "\"c
                        If i + 1 < mask.Length Then
                            i += 1
                            tokens.Add("L" & mask(i))
                        End If
                    Case """"c
                        Dim j As Integer = mask.IndexOf(""""c, i + 1)
                        If j < 0 Then j = mask.Length
                        For k As Integer = i + 1 To j - 1
                            tokens.Add("L" & mask(k))
                        Next
                        i = j
                    Case Else : tokens.Add("L" & c)
                End Select
                i += 1
            Loop
            Dim sb As New System.Text.StringBuilder
            If leftToRight Then
                Dim pos As Integer = 0
                For Each t As String In tokens
                    If t = "@" Then
                        sb.Append(If(pos < s.Length, s(pos), " "c))
                        pos += 1
                    ElseIf t = "&" Then
                        If pos < s.Length Then sb.Append(s(pos))
                        pos += 1
                    Else
                        sb.Append(t.Substring(1))
                    End If
                Next
                If pos < s.Length Then sb.Append(s.Substring(pos))
            Else
                Dim pos As Integer = s.Length
                For k As Integer = tokens.Count - 1 To 0 Step -1
                    Dim t As String = tokens(k)
                    If t = "@" Then
                        If pos > 0 Then
                            pos -= 1
                            sb.Insert(0, s(pos))
                        Else
                            sb.Insert(0, " "c)
                        End If
                    ElseIf t = "&" Then
                        If pos > 0 Then
                            pos -= 1
                            sb.Insert(0, s(pos))
                        End If
                    Else
                        sb.Insert(0, t.Substring(1))
                    End If
                Next
                sb.Insert(0, s.Substring(0, pos))
            End If
            Return sb.ToString()
        End Function

    End Module

    Public Module VB6ArrayMethods

        ''' <summary>VB6 Erase of dynamic arrays: each variable passed becomes Nothing.</summary>
        Public Sub Erase6(ByRef Array1 As Object, Optional ByRef Array2 As Object = Nothing, Optional ByRef Array3 As Object = Nothing,
                          Optional ByRef Array4 As Object = Nothing, Optional ByRef Array5 As Object = Nothing, Optional ByRef Array6 As Object = Nothing,
                          Optional ByRef Array7 As Object = Nothing, Optional ByRef Array8 As Object = Nothing, Optional ByRef Array9 As Object = Nothing,
                          Optional ByRef Array10 As Object = Nothing)
            Array1 = Nothing : Array2 = Nothing : Array3 = Nothing : Array4 = Nothing : Array5 = Nothing
            Array6 = Nothing : Array7 = Nothing : Array8 = Nothing : Array9 = Nothing : Array10 = Nothing
        End Sub

        ''' <summary>New array Lower..Upper (Lower is 0 here) whose elements are built by InitializeUDT.</summary>
        Public Sub Redim6(Of T)(ByRef Arr As T(), ByVal Lower As Integer, ByVal Upper As Integer)
            Arr = New T(Upper) {}
            InitElements(Arr, 0)
        End Sub

        ''' <summary>Like Redim6, keeping the existing elements.</summary>
        Public Sub RedimPreserve6(Of T)(ByRef Arr As T(), ByVal Lower As Integer, ByVal Upper As Integer)
            Dim old As Integer = If(Arr Is Nothing, 0, Arr.Length)
            Array.Resize(Arr, Upper + 1)
            InitElements(Arr, old)
        End Sub

        Private Delegate Sub RefInit(Of T)(ByRef item As T)

        ''' <summary>Calls the element type's InitializeUDT on arr(first..), in place.</summary>
        Private Sub InitElements(Of T)(ByVal arr As T(), ByVal first As Integer)
            Dim init As System.Reflection.MethodInfo = GetType(T).GetMethod("InitializeUDT", Type.EmptyTypes)
            If init Is Nothing OrElse Not GetType(T).IsValueType Then Exit Sub
            Dim initElement As RefInit(Of T) = DirectCast([Delegate].CreateDelegate(GetType(RefInit(Of T)), Nothing, init), RefInit(Of T))
            For i As Integer = first To arr.Length - 1
                initElement(arr(i))
            Next
        End Sub

        Public Function UBound6(ByVal Arr As Array, Optional ByVal Dimension As Integer = 1) As Integer
            If Arr Is Nothing Then Throw New IndexOutOfRangeException()
            Return Arr.GetUpperBound(Dimension - 1)
        End Function

        ''' <summary>VB6 Erase of a fixed array: the elements are cleared ("" for strings), the array stays.</summary>
        Public Sub ClearArray6(ByVal Arr As Array)
            If Arr Is Nothing Then Exit Sub
            If Arr.GetType().GetElementType() Is GetType(String) Then
                For Each idx As Integer() In AllIndexes(Arr)
                    Arr.SetValue("", idx)
                Next
            Else
                Array.Clear(Arr, 0, Arr.Length)
            End If
        End Sub

        Private Iterator Function AllIndexes(ByVal arr As Array) As IEnumerable(Of Integer())
            If arr.Length = 0 Then Return
            Dim idx(arr.Rank - 1) As Integer
            For d As Integer = 0 To arr.Rank - 1
                idx(d) = arr.GetLowerBound(d)
            Next
            Do
                Yield DirectCast(idx.Clone(), Integer())
                Dim d As Integer = arr.Rank - 1
                Do While d >= 0
                    idx(d) += 1
                    If idx(d) <= arr.GetUpperBound(d) Then Exit Do
                    idx(d) = arr.GetLowerBound(d)
                    d -= 1
                Loop
                If d < 0 Then Return
            Loop
        End Function

    End Module

    ''' <summary>VB6 sequential text output, written as Windows-1252 with CRLF line ends.</summary>
    Public Module VB6FileMethods

        Private ReadOnly s_files As New Dictionary(Of Integer, IO.StreamWriter)

        Public Function FreeFile6(Optional ByVal RangeNumber As Integer = 0) As Integer
            ' Searches upward without limit and only among numbers opened here. VB6 FreeFile keeps
            ' to 1 to 255 (or 256 to 511) and raises an error when that range is full.
            Dim n As Integer = If(RangeNumber = 1, 256, 1)
            Do While s_files.ContainsKey(n)
                n += 1
            Loop
            Return n
        End Function

        Public Sub FileOpen6(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode,
                             Optional ByVal Access As OpenAccess = OpenAccess.Default, Optional ByVal Share As OpenShare = OpenShare.Default,
                             Optional ByVal RecordLength As Integer = -1)
            If s_files.ContainsKey(FileNumber) Then Err.Raise(55) ' File already open
            ' Input, Random and Binary, which VB6 Open accepts, raise Bad file mode here. Access,
            ' Share and RecordLength are ignored.
            If Mode <> OpenMode.Output AndAlso Mode <> OpenMode.Append Then Err.Raise(54) ' Bad file mode
            Dim dir As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(FileName))
            If Not IO.Directory.Exists(dir) Then Err.Raise(76) ' Path not found
            Try
                ' Output is always Windows-1252, whereas VB6 writes in the system's ANSI code
                ' page.
                s_files(FileNumber) = New IO.StreamWriter(FileName, Mode = OpenMode.Append, System.Text.Encoding.GetEncoding(1252))
            Catch ex As UnauthorizedAccessException
                Err.Raise(75) ' Path/File access error
            End Try
        End Sub

        Public Sub FilePrintLine6(ByVal FileNumber As Integer, ByVal ParamArray Output() As Object)
            If Not s_files.ContainsKey(FileNumber) Then Err.Raise(52) ' Bad file name or number
            Dim w As IO.StreamWriter = s_files(FileNumber)
            ' Items are written back to back, with no print zones and no leading space for
            ' positive numbers. VB6 Print # puts a space before a positive number.
            For Each o As Object In Output
                w.Write(Convert.ToString(o))
            Next
            w.Write(vbCrLf)
        End Sub

        Public Sub FileClose6(ByVal ParamArray FileNumbers() As Integer)
            Dim nums As New List(Of Integer)(If(FileNumbers.Length = 0, CType(s_files.Keys, IEnumerable(Of Integer)), FileNumbers))
            For Each n As Integer In nums
                If s_files.ContainsKey(n) Then
                    s_files(n).Close()
                    s_files.Remove(n)
                End If
            Next
        End Sub

    End Module

    ''' <summary>VB6 String * n. A Structure, so that elements never constructed (length 0)
    ''' still accept any value, unpadded.</summary>
    Public Structure VB6FixedString

        Private m_length As Integer
        Private m_value As String

        Public Sub New(ByVal length As Integer)
            m_length = length
            m_value = New String(" "c, length)
        End Sub

        ''' <summary>Padded with spaces or truncated to the fixed length.</summary>
        Public Property Value As String
            Get
                If m_value Is Nothing Then Return If(m_length > 0, New String(" "c, m_length), "")
                Return m_value
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If m_length > 0 Then
                    m_value = If(value.Length >= m_length, value.Substring(0, m_length), value.PadRight(m_length))
                Else
                    m_value = value
                End If
            End Set
        End Property

        Public Function Clone() As VB6FixedString
            Return Me
        End Function

        Public Overrides Function ToString() As String
            Return Value
        End Function

    End Structure

End Namespace
