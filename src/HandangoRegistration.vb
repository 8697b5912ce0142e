' Checks a registration code against a device identifier using a formula held as a Reverse Polish
' expression. The expression must be set before validation; it may contain the placeholders "i",
' "key" and "c". For each character of the shortened identifier, the placeholders are replaced by
' that character's index, the running key and its character code. The nested calculator evaluates
' the result, and that value becomes the key for the next character. The last value, padded with
' zeros to five characters, must equal the code exactly.
Imports System.Collections

Public Class HandangoRegistration

    Private _expression As String = String.Empty

    Public Property Expression() As String
        Get
            Return _expression
        End Get
        Set(ByVal Value As String)
            ' Lowercasing lets placeholders such as "KEY" or "C" match the lowercase Replace calls
            ' in Calculate.
            _expression = Value.ToLower()
        End Set
    End Property

    Private Class ReversePolishNotationCalculator
        ' This is a Reverse Polish Notation calculator implemented in VB.NET
        ' References
        '   http://www.wikipedia.org/wiki/Reverse_Polish_notation

        Private _stack As New Stack
        Private _expression As New ArrayList

        Public Property Expression() As String
            ' Get - take expression tokens and concatenate them
            '       into a string
            Get
                Dim s As String
                Dim ex As String
                For Each ex In _expression
                    ' Every token is followed by a space, so the text ends with a trailing space.
                    s = s & ex & " "
                Next
                Return s
            End Get
            ' Set - take an expression string, split out the tokens,
            '       and add them as elements in the array list
            Set(ByVal Value As String)
                _expression.Clear()
                ' Splits on single spaces only, so two spaces in a row produce an empty token,
                ' which Evaluate pushes as an operand.
                For Each token As String In Value.Split(" "c)
                    _expression.Add(token.Trim)
                Next
            End Set
        End Property

        Public ReadOnly Property Result() As Object
            Get
                ' Peek leaves the value on the stack; an empty stack makes Stack.Peek throw.
                Return _stack.Peek()
            End Get
        End Property

        Public Sub Clear()
            While _stack.Count > 0
                _stack.Pop()
            End While
        End Sub

        Public Sub Evaluate()
            ' Clearing first stops values left over from the previous character's evaluation from
            ' leaking into this one.
            Clear()
            For Each token As String In _expression
                Select Case token

                    Case "+"
                        ' a is popped first, so it is the later operand: for "3 10 -" a=10 and
                        ' b=3, giving 7. The other operators use the same order.
                        Dim a As Integer = _stack.Pop
                        Dim b As Integer = _stack.Pop
                        _stack.Push((a + b).ToString)
                        Exit Select

                    Case "-"
                        Dim a As Integer = _stack.Pop
                        Dim b As Integer = _stack.Pop
                        _stack.Push((a - b).ToString)
                        Exit Select

                    Case "*"
                        Dim a As Integer = _stack.Pop
                        Dim b As Integer = _stack.Pop
                        _stack.Push((a * b).ToString)
                        Exit Select

                    Case "/"
                        Dim a As Integer = _stack.Pop
                        Dim b As Integer = _stack.Pop
                        ' a / b is floating-point and CInt rounds half to even, so "2 7 /" gives
                        ' 3.5 and then 4.
                        _stack.Push((CInt(a / b)).ToString)
                        Exit Select

                    Case "=="
                        Dim a As Integer = _stack.Pop
                        Dim b As Integer = _stack.Pop
                        If a = b Then _stack.Push("1") Else _stack.Push("0")
                        Exit Select

                    Case "%"
                        Dim a As Integer = _stack.Pop
                        Dim b As Integer = _stack.Pop
                        ' The sign of the result follows a, so -7 Mod 2 gives -1.
                        _stack.Push((a Mod b).ToString)
                        Exit Select

                    Case Else
                        ' Numbers and any unrecognized tokens are pushed as strings and converted
                        ' to Integer only when an operator pops them.
                        _stack.Push(token)
                        Exit Select
                End Select
            Next
        End Sub

    End Class

    Public Function IsRegistrationCodeValid(ByVal uniqueDeviceIdentifier _
                                            As String, ByVal _
                                            registrationCode As String) _
        As Boolean

        ' Determines whether or not 'registrationCode' is valid for
        ' 'uniqueDeviceIdentifier'

        If uniqueDeviceIdentifier Is Nothing OrElse _
            uniqueDeviceIdentifier.Trim.Length() = 0 Then
            Return False
        End If

        If registrationCode Is Nothing OrElse registrationCode.Trim _
            .Length() = 0 Then
            Return False
        End If

        ' String equality is exact, so "42" does not match a computed "00042".
        Return Calculate(uniqueDeviceIdentifier).Equals( _
        registrationCode)
    End Function

    Private Function Calculate(ByVal text As String) As String
        ' Computes a registration code from 'text'

        If (text.Length() > 10) Then
            ' Identifiers longer than ten characters keep only their first five and last five
            ' characters, so a 16-character identifier is reduced to 10.
            text = text.Substring(0, 5) + text.Substring(text.Length() - 5, 5)
        End If

        ' Calculates a key for the given text
        Dim chars As Char()
        Dim ascii As Integer
        Dim key As Integer
        Dim rpn As New ReversePolishNotationCalculator()

        ' The key starts at 0, so the first character's evaluation sees "key" as 0.
        key = 0
        chars = text.ToCharArray()

        Dim index As Integer
        For index = 0 To chars.Length - 1
            ascii = Asc(chars(index))

            ' "i" is replaced first, then "key", then "c". The inserted digits contain none of
            ' these letters, so later replacements cannot hit earlier ones.
            rpn.Expression = _expression.Replace("i", _
                        index.ToString()).Replace("key", key.ToString()) _
                        .Replace("c", ascii.ToString())

            rpn.Evaluate()
            ' Each result becomes the key for the next character, so the final value depends on
            ' every character in order.
            key = CInt(rpn.Result)
        Next

        ' Pads on the left to at least five characters, e.g. "42" becomes "00042"; longer results
        ' are kept whole.
        Return CStr(rpn.Result).Trim.PadLeft(5, "0"c)
    End Function
End Class
