Option Explicit On
Option Infer On

''' <summary>
''' A JSON object read from text. Each property keeps its value as a JSONValue: an object holds a
''' JSONObject, an array a List(Of JSONValue), a number an Int64 or a Double, a string a String, a
''' boolean a Boolean and null Nothing.
''' </summary>
Public Class JSONObject
    ''' <summary>
    ''' Keyed by property name. A name that appears twice keeps the value read last, because
    ''' ReadObject assigns through the indexer.
    ''' </summary>
    Private _properties As New Dictionary(Of String, JSONValue)
    Private _text As String
    ''' <summary>
    ''' Shared read cursor into _text. Peek and every Read method start at it and leave it just past
    ''' what they consumed.
    ''' </summary>
    Private _pos As Integer

    Public Sub New(text As String)
        _text = text
        ' The whole parse runs inside the constructor, so a FormatException from malformed text
        ' reaches the caller of New.
        ReadObject(Me)
    End Sub

    ''' <summary>
    ''' Used for nested objects, which get no text of their own: the outer instance fills them, and
    ''' its _text and _pos do the reading.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns the value of the named property, or an undefined value where the object has none.
    ''' </summary>
    Public Function GetProperty(name As String) As JSONValue
        If _properties.ContainsKey(name) Then Return _properties(name)
        ' Keeps a missing property, JSONType.undefined, apart from one written as null, which
        ' ReadValue stores as JSONType.null.
        Return New JSONValue(JSONType.undefined, Nothing)
    End Function

    Private Sub ReadObject(obj As JSONObject)
        Expect("{"c)
        ' Peek has already skipped whitespace, so "{ }" is read as an empty object too.
        If Peek() = "}"c Then
            _pos += 1
            Exit Sub
        End If
        Do
            Dim strName As String = ReadString()
            Expect(":"c)
            ' Property names must be quoted strings. Anything else makes Expect inside ReadString
            ' throw FormatException.
            obj._properties(strName) = ReadValue()
            If Peek() = ","c Then
                _pos += 1
            Else
                Expect("}"c)
                Exit Do
            End If
        Loop
    End Sub

    Private Function ReadValue() As JSONValue
        Select Case Peek()
            Case "{"c
                ' ReadObject(obj) is called on Me, so the nested object's properties are filled
                ' while this instance's cursor moves on.
                Dim obj As New JSONObject()
                ReadObject(obj)
                Return New JSONValue(JSONType.object, obj)
            Case "["c
                Dim lst As New List(Of JSONValue)
                _pos += 1
                If Peek() = "]"c Then
                    _pos += 1
                Else
                    Do
                        lst.Add(ReadValue())
                        If Peek() = ","c Then
                            _pos += 1
                        Else
                            Expect("]"c)
                            Exit Do
                        End If
                    Loop
                End If
                Return New JSONValue(JSONType.array, lst)
            Case """"c
                Return New JSONValue(JSONType.string, ReadString())
            Case "t"c
                ReadWord("true")
                Return New JSONValue(JSONType.bool, True)
            Case "f"c
                ReadWord("false")
                Return New JSONValue(JSONType.bool, False)
            Case "n"c
                ReadWord("null")
                Return New JSONValue(JSONType.null, Nothing)
            Case Else
                Dim iStart As Integer = _pos
                ' Collects a run of sign, digit, dot and exponent characters. A character that
                ' starts no other case gives an empty run, and Double.Parse then throws
                ' FormatException.
                While _pos < _text.Length AndAlso "+-0123456789.eE".IndexOf(_text(_pos)) >= 0
                    _pos += 1
                End While
                Dim strNumber As String = _text.Substring(iStart, _pos - iStart)
                Dim lNumber As Long
                ' Only a leading sign is allowed, so "-7" gives Int64 -7, while "1.5e3" fails here
                ' and becomes Double 1500. An integer too large for Int64, such as twenty nines,
                ' also falls through to Double.
                If Long.TryParse(strNumber, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, lNumber) Then
                    Return New JSONValue(JSONType.int, lNumber)
                End If
                Return New JSONValue(JSONType.double, Double.Parse(strNumber, Globalization.CultureInfo.InvariantCulture))
        End Select
    End Function

    Private Function ReadString() As String
        Expect(""""c)
        Dim sb As New System.Text.StringBuilder
        Do
            If _pos >= _text.Length Then Throw New FormatException("JSON: oavslutad sträng")
            Dim c As Char = _text(_pos)
            _pos += 1
            ' An unescaped quote ends the string. The opening quote was already consumed by
            ' Expect.
            If c = """"c Then Exit Do
            If c = "\"c Then
                c = _text(_pos)
                _pos += 1
                Select Case c
                    Case "b"c : sb.Append(vbBack)
                    Case "f"c : sb.Append(vbFormFeed)
                    Case "n"c : sb.Append(vbLf)
                    Case "r"c : sb.Append(vbCr)
                    Case "t"c : sb.Append(vbTab)
                    Case "u"c
                        sb.Append(ChrW(Convert.ToInt32(_text.Substring(_pos, 4), 16)))
                        _pos += 4
                    ' Escapes such as \", \\ and \/ append the escaped character itself.
                    Case Else : sb.Append(c)
                End Select
            Else
                sb.Append(c)
            End If
        Loop
        Return sb.ToString()
    End Function

    Private Sub ReadWord(strWord As String)
        ' Compares the next strWord.Length characters ordinally, so "True" or "nil" throws here.
        If String.CompareOrdinal(_text, _pos, strWord, 0, strWord.Length) <> 0 Then Throw New FormatException("JSON: väntade " & strWord & " vid " & _pos)
        _pos += strWord.Length
    End Sub

    Private Function Peek() As Char
        ' Skipping whitespace moves _pos for good, so callers go on reading from the character
        ' Peek returned.
        While _pos < _text.Length AndAlso Char.IsWhiteSpace(_text(_pos))
            _pos += 1
        End While
        If _pos >= _text.Length Then Throw New FormatException("JSON: texten tog slut")
        Return _text(_pos)
    End Function

    Private Sub Expect(c As Char)
        ' Peek skips whitespace first, so Expect accepts its character after any blanks.
        If Peek() <> c Then Throw New FormatException("JSON: väntade '" & c & "' vid " & _pos)
        _pos += 1
    End Sub
End Class
