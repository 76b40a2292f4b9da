Imports System.Globalization

''' <summary>
''' Arithmetic evaluator for the expressions in the shape files: numbers (with "." or "," as
''' decimal mark), + - * / ^, unary minus and parentheses. Evaluate stores the value as text in
''' Result (invariant culture); a blank or unreadable expression gives an empty Result.
''' </summary>
Public Class Parser

    ''' <summary>
    ''' Math.Round is applied only for 0 to 15 decimals. A negative value or one above 15 leaves the
    ''' result unrounded.
    ''' </summary>
    Private _nDecimals As Integer
    Private _sResult As String = ""
    ''' <summary>
    ''' _sExpression and _nPos form the cursor shared by all the recursive Parse methods. Evaluate
    ''' resets both before each run.
    ''' </summary>
    Private _sExpression As String
    Private _nPos As Integer

    ''' <summary>
    ''' nDecimals: number of decimals kept in Result.
    ''' </summary>
    Public Sub New(ByVal nDecimals As Integer)
        _nDecimals = nDecimals
    End Sub

    Public ReadOnly Property Result() As String
        Get
            Return _sResult
        End Get
    End Property

    Public Sub Evaluate(ByVal sExpression As String)
        _sResult = ""
        If sExpression Is Nothing OrElse sExpression.Trim = "" Then Exit Sub
        _sExpression = sExpression
        _nPos = 0
        Try
            Dim nValue As Double = ParseSum()
            SkipSpaces()
            ' Text left over after a complete expression leaves Result empty. For "2 3", 2 is
            ' parsed and "3" remains.
            If _nPos < _sExpression.Length Then Exit Sub
            If _nDecimals >= 0 AndAlso _nDecimals <= 15 Then nValue = Math.Round(nValue, _nDecimals)
            ' Round-trip format with the invariant culture, so the decimal mark is always ".". For
            ' example, 1/3 with 2 decimals gives "0.33". Division by zero throws no
            ' FormatException, so Result then holds the invariant text for infinity.
            _sResult = nValue.ToString("R", CultureInfo.InvariantCulture)
        Catch ex As FormatException
            _sResult = ""
        End Try
    End Sub

    ' sum = product { (+|-) product }
    Private Function ParseSum() As Double
        ' The loop makes + and - left associative: "8-3-2" is (8-3)-2 = 3.
        Dim nValue As Double = ParseProduct()
        Do
            If Accept("+"c) Then
                nValue += ParseProduct()
            ElseIf Accept("-"c) Then
                nValue -= ParseProduct()
            Else
                Return nValue
            End If
        Loop
    End Function

    ' product = unary { (*|/) unary }
    Private Function ParseProduct() As Double
        Dim nValue As Double = ParseUnary()
        Do
            If Accept("*"c) Then
                nValue *= ParseUnary()
            ElseIf Accept("/"c) Then
                nValue /= ParseUnary()
            Else
                Return nValue
            End If
        Loop
    End Function

    ' unary = (+|-) unary | power
    Private Function ParseUnary() As Double
        ' Unary minus binds looser than ^: "-2^2" negates 2^2 and gives -4. "2^-1" reaches this
        ' method from ParsePower and gives 0.5.
        If Accept("-"c) Then Return -ParseUnary()
        If Accept("+"c) Then Return ParseUnary()
        Return ParsePower()
    End Function

    ' power = primary [ ^ unary ]   (right associative)
    Private Function ParsePower() As Double
        Dim nBase As Double = ParsePrimary()
        ' The exponent goes through ParseUnary, which leads back into ParsePower, so "2^3^2" is
        ' 2^(3^2) = 512.
        If Accept("^"c) Then Return Math.Pow(nBase, ParseUnary())
        Return nBase
    End Function

    ' primary = number | ( sum )
    Private Function ParsePrimary() As Double
        SkipSpaces()
        If _nPos >= _sExpression.Length Then Throw New FormatException("Unexpected end of expression")
        Dim c As Char = _sExpression(_nPos)

        If Accept("("c) Then
            Dim nValue As Double = ParseSum()
            If Accept(")"c) = False Then Throw New FormatException("Missing )")
            Return nValue
        End If

        ' A number may start with a decimal mark, so ".5" reads as 0.5.
        If Char.IsDigit(c) OrElse c = "."c OrElse c = ","c Then Return ParseNumber()

        Throw New FormatException("Unexpected character " & c)
    End Function

    ' digits with "." or "," as decimal mark and an optional exponent
    Private Function ParseNumber() As Double
        Dim nStart As Integer = _nPos
        ' Both marks are read as decimal points. "1,5" gives 1.5, but "1.000,5" becomes "1.000.5",
        ' fails to parse and leaves Result empty.
        While _nPos < _sExpression.Length AndAlso (Char.IsDigit(_sExpression(_nPos)) OrElse _sExpression(_nPos) = "."c OrElse _sExpression(_nPos) = ","c)
            _nPos += 1
        End While
        ' The exponent is consumed only when a digit follows "e", after an optional sign. "1e-3"
        ' gives 0.001. In "2e" the "e" is left over, and Evaluate returns an empty Result.
        If _nPos < _sExpression.Length AndAlso (_sExpression(_nPos) = "e"c OrElse _sExpression(_nPos) = "E"c) Then
            Dim nNext As Integer = _nPos + 1
            If nNext < _sExpression.Length AndAlso (_sExpression(nNext) = "+"c OrElse _sExpression(nNext) = "-"c) Then nNext += 1
            If nNext < _sExpression.Length AndAlso Char.IsDigit(_sExpression(nNext)) Then
                _nPos = nNext
                While _nPos < _sExpression.Length AndAlso Char.IsDigit(_sExpression(_nPos))
                    _nPos += 1
                End While
            End If
        End If
        Dim sNumber As String = _sExpression.Substring(nStart, _nPos - nStart).Replace(","c, "."c)
        Dim nValue As Double
        If Double.TryParse(sNumber, NumberStyles.Float, CultureInfo.InvariantCulture, nValue) = False Then
            Throw New FormatException("Bad number " & sNumber)
        End If
        Return nValue
    End Function

    Private Function Accept(ByVal c As Char) As Boolean
        ' Every token test skips spaces first, so spaces may appear between any two tokens but not
        ' inside a number.
        SkipSpaces()
        If _nPos < _sExpression.Length AndAlso _sExpression(_nPos) = c Then
            _nPos += 1
            Return True
        End If
        Return False
    End Function

    Private Sub SkipSpaces()
        While _nPos < _sExpression.Length AndAlso Char.IsWhiteSpace(_sExpression(_nPos))
            _nPos += 1
        End While
    End Sub

End Class
