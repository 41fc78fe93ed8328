''' <summary>
''' Evaluates typed formulas (arithmetic, comparisons, boolean logic, string joining and a set of
''' math functions) and hosts them in a small control that expands from a 30x30 icon.
''' EvaluateExpression first rewrites uppercase-E scientific notation into calls of a function named
''' E. It then primes the scanner with NextChar and NextToken before calling ParseExpr; that order
''' matters because every parsing step reads the current token from shared fields. The scanner
''' methods share Incoming, CurrentPos, CurrentChar, startpos, type and value with the recursive,
''' priority-driven ParseExpr, which calls GetFunction for identifiers. Errors travel back as text
''' starting with "?" rather than as thrown exceptions, and the button, Enter key and menu handlers
''' append results to a history text box or clear it.
''' </summary>
Public Class jdCalculator
    ''' <summary>
    ''' Text being scanned; EvaluateExpression sets it before each parse.
    ''' </summary>
    Dim Incoming As String
    ''' <summary>
    ''' Length of Incoming, the bound up to which NextChar reads.
    ''' </summary>
    Dim IncomingLen As Integer
    ''' <summary>
    ''' Index of the next character to read, so it is always one past the position of CurrentChar.
    ''' </summary>
    Dim CurrentPos As Integer
    ''' <summary>
    ''' Lookahead character; vbNullChar marks the end of input, so a null character inside the text
    ''' also ends it.
    ''' </summary>
    Dim CurrentChar As Char
    ''' <summary>
    ''' Value of CurrentPos when the current token scan began, which is the 1-based position of the
    ''' first character examined, counting any spaces skipped before the token; RaiseError reports
    ''' it. For "1+2" the "+" token has startpos 2.
    ''' </summary>
    Dim startpos As Integer
    ''' <summary>
    ''' Kind of the current token; it is none only while NextToken is still skipping whitespace.
    ''' </summary>
    Dim type As eTokenType
    ''' <summary>
    ''' Text of the current token, filled only for numbers, identifiers and strings; NextToken
    ''' clears it first.
    ''' </summary>
    Dim value As String
    ''' <summary>
    ''' Counts clicks on Panel1; its parity picks the collapsed or expanded size.
    ''' </summary>
    Public IconClickCount As Integer = 0
    ''' <summary>
    ''' Copied from each EvaluateExpression call; when False, the trig functions take and return
    ''' degrees instead of radians.
    ''' </summary>
    Public RadianFlag As Boolean = False
    ''' <summary>
    ''' Token kinds set by NextToken and its helpers; ParseExpr switches on them.
    ''' </summary>
    Public Enum eTokenType
        none = 0
        end_of_formula = 1
        operator_plus = 2 '+plus
        operator_minus = 3 '- minus
        operator_mul = 4 '*
        operator_div = 5 'Floating point division
        operator_integerdiv = 6
        operator_power = 7 '^
        open_parenthesis = 8
        dot = 9
        close_parenthesis = 10
        operator_ne = 11 '<> ≠
        operator_gt = 12 '>
        operator_ge = 13 '>= ≥
        operator_eq = 14 '=
        operator_le = 15 '<= ≤
        operator_lt = 16 '<
        operator_and = 17 'AND
        operator_or = 18 'OR
        operator_xor = 19 'XOR
        operator_not = 20 'NOT
        operator_mod = 21 'Modulus
        operator_concat = 22 '&
        operator_contains = 23
        value_identifier = 24
        value_true = 25
        value_false = 26
        value_number = 27
        value_string = 28
        open_bracket = 29
        close_bracket = 30
    End Enum

    ''' <summary>
    ''' Binding strength of operators. ParseExpr stops folding an operator whenever the priority it
    ''' was called with is at least the operator's level, so a larger number binds tighter; members
    ''' with equal values (concat and contains, or and xor) share a level.
    ''' </summary>
    Public Enum ePriority
        none = 0
        concat = 1
        contains = 1
        [or] = 2
        [xor] = 2
        [and] = 3
        [not] = 4
        equality = 5 '= <> < >
        plusminus = 6 '+ -
        muldiv = 7 '* /
        power = 8
        unaryminus = 10
    End Enum

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Starts collapsed to icon size, the same size the Load handler and the minimize button
        ' set.
        Me.Size = New Size(30, 30)
    End Sub

    ''' <summary>
    ''' Returns the result as text: a number formatted by CStr, True or False, a string, or an error
    ''' message starting with "?". Exceptions raised inside the Try are returned as their message.
    ''' </summary>
    Public Function EvaluateExpression(ByVal Exp As String, ByVal RadianFlagValue As Boolean) As String
        ' Stored in a field because GetFunction reads it during the recursive parse instead of
        ' receiving it as an argument.
        RadianFlag = RadianFlagValue
        If Exp.Length = 0 Then ' verify if passed an empty string
            Return String.Empty
        End If
        ' The test is case-sensitive: only uppercase E is rewritten, so lowercase e stays the
        ' constant handled in GetFunction. For "2E3" the rewrite gives "2*E(3)", which evaluates
        ' to 2000.
        If Exp.Contains("E") Then 'condition formula if in scientific notation
            Exp = ScientificNotationToDecimal(Exp)
        End If
        Try
            Dim result As String
            ' Resets scanner state left from any previous call; CurrentPos 0 makes the first
            ' NextChar load the first character.
            Incoming = Exp
            IncomingLen = Exp.Length
            CurrentPos = 0
            ' CurrentChar must hold the first character before NextToken dispatches on it, and
            ' ParseExpr in turn expects type to hold the first token.
            NextChar()
            NextToken()
            ' Priority none lets every operator be folded at the top level. CStr turns a Double
            ' into culture-formatted text and a Boolean into True or False; a Nothing result, as
            ' for ")" alone, becomes an empty string before the checks below.
            result = CStr(ParseExpr(Nothing, ePriority.none))
            ' The parse stopped at the end of input, so the whole text was consumed.
            If type = eTokenType.end_of_formula Then
                ' Error messages are returned unchanged, before any number reformatting.
                If result.StartsWith("?") Then Return result
                ' Double formatting switches to exponent form for very large or very small
                ' magnitudes, such as 1E+20, and CDec reformats the value as a Decimal where that
                ' keeps it; a value too small for a Decimal, such as 1E-30, keeps its exponent.
                ' Beyond Decimal's range of about 7.9E+28, CDec overflows and the Catch returns that
                ' message instead.
                If result.Contains("E") AndAlso IsNumeric(result) AndAlso CDbl(CDec(result)) = CDbl(result) Then result = CStr(CDec(result)) 'remove scientific notation from results
                Return result
            End If
            ' Input left over after a whole expression, such as a stray ")", is an error.
            If Not result.StartsWith("?") Then Return RaiseError("Unexpected input after the expression")
            ' A result that is already an error message is returned as it is, keeping the position
            ' where it was first reported.
            Return result
        Catch ex As Exception
            ' Also reached when the first token is an unterminated string, because that NextToken
            ' call runs outside ParseExpr's handler; ParseString's message already carries the "?"
            ' prefix.
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Loads the character at CurrentPos into CurrentChar and moves CurrentPos on, or sets
    ''' vbNullChar once the text is used up; repeated calls past the end keep returning that end
    ''' marker.
    ''' </summary>
    Public Sub NextChar()
        If CurrentPos < IncomingLen Then
            CurrentChar = Incoming.Chars(CurrentPos)
            CurrentPos += 1
        Else
            CurrentChar = vbNullChar
        End If
    End Sub

    ''' <summary>
    ''' Reads one token starting at CurrentChar, leaving type and value set and CurrentChar on the
    ''' first character after the token. Each branch that sets type has already consumed its
    ''' characters, so only skipped characters reach the NextChar at the bottom of the loop.
    ''' </summary>
    Public Sub NextToken()
        startpos = CurrentPos
        value = String.Empty
        type = eTokenType.none
        Do
            Select Case CurrentChar
                Case vbNullChar
                    ' At end of input every further call returns end_of_formula again, so the
                    ' parser can look past the end without error.
                    type = eTokenType.end_of_formula
                    '=================================
                    'numbers
                Case "0" To "9"
                    ParseNumber()
                ' A leading "." also starts a number, so .5 reads as 0.5.
                Case "."
                    ParseNumber()
                    '=================================
                    'plus - minus - mul - div
                Case "-"
                    NextChar()
                    type = eTokenType.operator_minus
                Case "+"
                    NextChar()
                    type = eTokenType.operator_plus
                Case "*"
                    NextChar()
                    type = eTokenType.operator_mul
                Case "/"
                    NextChar()
                    type = eTokenType.operator_div
                Case "\"
                    NextChar()
                    type = eTokenType.operator_integerdiv
                Case "^"
                    NextChar()
                    type = eTokenType.operator_power

                    '=================================
                    'parenthesis ( )
                Case "("
                    NextChar()
                    type = eTokenType.open_parenthesis
                Case ")"
                    NextChar()
                    type = eTokenType.close_parenthesis

                    '=================================
                    'comparison operators
                Case "<"
                    ' Two-character operators are recognised by peeking at the next character:
                    ' "<=" gives operator_le, "<>" gives operator_ne, and a bare "<" leaves
                    ' CurrentChar on whatever followed it.
                    NextChar()
                    If CurrentChar = "=" Then
                        NextChar()
                        type = eTokenType.operator_le
                    ElseIf CurrentChar = ">" Then
                        NextChar()
                        type = eTokenType.operator_ne
                    Else
                        type = eTokenType.operator_lt
                    End If
                Case ">"
                    NextChar()
                    If CurrentChar = "=" Then
                        NextChar()
                        type = eTokenType.operator_ge
                    Else
                        type = eTokenType.operator_gt
                    End If
                Case "="
                    NextChar()
                    type = eTokenType.operator_eq

                    '=================================
                    'strings
                Case "'"
                    ' Single-quoted strings; ParseString consumes through the closing quote and
                    ' throws if there is none.
                    ParseString(True)
                    type = eTokenType.value_string
                    '=================================
                    'concat operator
                Case "&"
                    NextChar()
                    type = eTokenType.operator_concat
                Case "["
                    NextChar()
                    type = eTokenType.open_bracket
                Case "]"
                    NextChar()
                    type = eTokenType.close_bracket
                ' Spaces and control characters fall here and set no type, so the loop skips them;
                ' vbNullChar is matched by the first Case and never reaches this range.
                Case vbNullChar To " "
                Case Else
                    ' Any other character starts an identifier or keyword. A character that
                    ' ParseIdentifier cannot take, such as "!" or ",", produces an empty
                    ' identifier without being consumed, which GetFunction then reports as an
                    ' unknown function.
                    ParseIdentifier()
            End Select
            If type <> eTokenType.none Then Exit Do
            NextChar()
        Loop
    End Sub

    'Parse numbers into doubles and integers

    Public Sub ParseNumber()
        ' Collects digits, then an optional "." and more digits, into value; a sign is handled by
        ' ParseExpr and E notation by ScientificNotationToDecimal. A lone "." gives the text ".",
        ' which Double.Parse rejects, and "1.2.3" stops after "1.2", leaving ".3" as a second
        ' number that ParseExpr rejects.
        type = eTokenType.value_number
        While CurrentChar >= "0"c And CurrentChar <= "9"c
            value &= CurrentChar
            NextChar()
        End While
        If CurrentChar = "."c Then
            value &= CurrentChar
            NextChar()
            'then parse the decimals
            While CurrentChar >= "0"c And CurrentChar <= "9"c
                value &= CurrentChar
                NextChar()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Reads a run of ASCII letters, digits, underscores and characters not below Chr(128), then
    ''' maps lowercase keywords to operator or boolean tokens. Matching is case-sensitive, so "AND"
    ''' stays an identifier that GetFunction rejects as an unknown function, while "yes" and "no"
    ''' are read as True and False.
    ''' </summary>
    Public Sub ParseIdentifier()
        While CurrentChar >= "0"c And CurrentChar <= "9"c _
            Or CurrentChar >= "a"c And CurrentChar <= "z"c _
            Or CurrentChar >= "A"c And CurrentChar <= "Z"c _
            Or CurrentChar >= Chr(128) Or CurrentChar = "_"c
            value &= CurrentChar
            NextChar()
        End While
        Select Case value
            Case "mod" : type = eTokenType.operator_mod
            Case "contains" : type = eTokenType.operator_contains

            Case "and" : type = eTokenType.operator_and
            Case "or" : type = eTokenType.operator_or
            Case "xor" : type = eTokenType.operator_xor
            Case "not" : type = eTokenType.operator_not

            Case "true", "yes" : type = eTokenType.value_true
            Case "false", "no" : type = eTokenType.value_false
            Case Else

                type = eTokenType.value_identifier
        End Select
    End Sub

    ''' <summary>
    ''' Appends characters to value up to the closing quote. Inside quotes, two quotes in a row
    ''' stand for one literal quote, so 'it''s' yields it's; reaching the end of input first throws
    ''' with startpos, the place where the string token began. With InQuote False it takes
    ''' everything up to the end of input.
    ''' </summary>
    Public Sub ParseString(ByVal InQuote As Boolean)
        Dim Quote As Char
        If InQuote Then
            Quote = CurrentChar
            NextChar()
        End If
        Do Until CurrentChar = vbNullChar
            'if we are in quote mode, a quote must be followed by another quote
            If InQuote AndAlso CurrentChar = Quote Then
                NextChar()
                If CurrentChar = Quote Then
                    'this is not the end of the string, the quote must be added to the value
                    value &= CurrentChar
                    NextChar()
                    'then the loop continues
                Else
                    'no more quote. This is the end.
                    Exit Sub
                End If
            Else
                value &= CurrentChar
                NextChar()
            End If
        Loop
        If InQuote Then
            Throw New Exception(Me.RaiseError("Incomplete string, missing " & Quote & "; String started"))
        End If
    End Sub


    'Recursively evaluate the expression
    Friend Function ParseExpr(ByVal Acc As Object, ByVal priority As ePriority) As Object
        ' Evaluates one operand, then folds operators to its right while they bind tighter than
        ' priority, returning the value with the stopping token left in type for the caller. The
        ' first loop reads the operand, including a prefix minus, plus or NOT; the second does the
        ' folding. For "1+2*3" the top call holds 1, sees "+" and recurses at plusminus level;
        ' that call folds 2*3 into 6, and the top call adds to get 7.
        Dim v1 As Object = Nothing
        Dim v2 As Object = Nothing

        Try
            Do
                Select Case type
                    Case eTokenType.operator_minus ' -
                        NextToken()
                        ' The operand of unary minus is parsed at the highest level, so minus
                        ' binds tighter than "^": "-2^2" negates 2 first and yields 4.
                        v1 = ParseExpr(0, ePriority.unaryminus)
                        If TypeOf v1 Is Double Then
                            v1 = -CDbl(v1)
                            Exit Do
                        Else
                            Throw New Exception("You can use minus only with numbers")
                        End If
                    ' A leading plus is skipped, and the loop reads the operand after it.
                    Case eTokenType.operator_plus '+
                        NextToken()
                    Case eTokenType.operator_not ' - Monadic
                        NextToken()
                        ' Unlike the value branches this one does not leave the loop, so the token
                        ' after the NOT operand is examined again by this Select before the
                        ' operator loop.
                        v1 = ParseExpr(0, ePriority.[not])
                        If TypeOf v1 Is Boolean Then
                            v1 = Not CBool(v1)
                        Else
                            Throw New Exception("You can use NOT only with boolean values")
                        End If
                    ' An identifier names a function or constant; GetFunction consumes the name
                    ' and any parenthesised argument.
                    Case eTokenType.value_identifier
                        v1 = GetFunction()
                        Exit Do
                    Case eTokenType.value_true
                        v1 = True
                        NextToken()
                        Exit Do
                    Case eTokenType.value_false
                        v1 = False
                        NextToken()
                        Exit Do
                    Case eTokenType.value_string
                        v1 = value
                        NextToken()
                        Exit Do
                    Case eTokenType.value_number
                        ' ParseNumber takes only digits and ".", whatever the culture.
                        v1 = Double.Parse(value, Globalization.CultureInfo.InvariantCulture)
                        NextToken()
                        Exit Do
                    Case eTokenType.open_parenthesis
                        NextToken()
                        ' A parenthesised group restarts at priority none, so every operator
                        ' inside it is folded before the closing parenthesis is required.
                        v1 = ParseExpr(0, ePriority.none)
                        If type = eTokenType.close_parenthesis Then
                            NextToken()
                            Exit Do
                        Else
                            Throw New Exception("End parenthesis not found")
                        End If
                    ' A token that cannot start an operand, such as ")" or a binary operator,
                    ' leaves v1 as Nothing; the operator loop then either stops or reports an
                    ' error for the missing left side.
                    Case Else

                        'Exit the loop since we can not handle this token
                        Exit Do
                End Select
            Loop

            'Loop to follow the queue of values. (From the starting point to the right)
            'It stops when priority is respected (Es. a+b*3... Stops before doing a+b)
            'when recursing, go to the left
            Do
                ' Each binary case first checks priority: if the caller is already at or above the
                ' operator's level, it stops and returns v1, leaving the operator for the caller.
                ' Otherwise it parses the right side at the operator's own level, so further
                ' operators of that level come back to this loop and chains group to the left:
                ' 8-3-2 gives (8-3)-2 = 3, and 2^3^2 gives 64.
                Select Case type

                    Case eTokenType.end_of_formula
                        'stop expression evaluation, the job has been done
                        Return v1

                        '---------------------------------------
                        'value not preceded by an operator
                    Case eTokenType.value_number
                        ' Two values in a row, such as "2 3", reach here.
                        Throw New Exception("Unexpected number without previous operator")

                        '---------------------------------------
                        'plus +
                    Case eTokenType.operator_plus
                        If priority >= ePriority.plusminus Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.plusminus)
                        ' Two numbers are added; any other mix is joined as text, so 'a'+1 gives
                        ' a1 and true+1 gives True1.
                        If TypeOf v1 Is Double And TypeOf v2 Is Double Then
                            v1 = CDbl(v1) + CDbl(v2)
                        Else
                            v1 = v1.ToString & v2.ToString
                        End If

                    Case eTokenType.operator_minus 'minus -
                        If priority >= ePriority.plusminus Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.plusminus)
                        If TypeOf v1 Is Double And TypeOf v2 Is Double Then
                            v1 = CDbl(v1) - CDbl(v2)
                        Else
                            Throw New Exception("You can use minus only with numbers")
                        End If

                        '---------------------------------------
                        'concatenation &
                    Case eTokenType.operator_concat
                        If priority >= ePriority.concat Then Exit Do
                        NextToken()
                        ' The & operator joins the ToString text of both sides whatever their
                        ' types; a missing left operand makes ToString fail on Nothing, which the
                        ' Catch below turns into "Unexpected error in expression".
                        v2 = ParseExpr(v1, ePriority.concat)
                        v1 = v1.ToString & v2.ToString

                        '---------------------------------------
                        'multiplication and different kinds of division
                    Case eTokenType.operator_mul, eTokenType.operator_div, _
                    eTokenType.operator_integerdiv
                        If priority >= ePriority.muldiv Then Exit Do
                        ' The operator is saved because NextToken overwrites type before the
                        ' result is computed.
                        Dim OP As eTokenType = type
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.muldiv)
                        If TypeOf v1 Is Double And TypeOf v2 Is Double Then
                            If OP = eTokenType.operator_mul Then
                                v1 = CDbl(v1) * CDbl(v2)
                            ElseIf OP = eTokenType.operator_div Then
                                v1 = CDbl(v1) / CDbl(v2)
                            Else
                                ' Integer division first rounds both operands with CInt, which
                                ' rounds halves to even: 7.6 \ 2 becomes 8 \ 2 = 4, and 5 \ 2.5
                                ' becomes 5 \ 2 = 2. A zero divisor raises DivideByZeroException
                                ' here, whereas "/" gives an infinite Double.
                                v1 = CDbl(CInt(v1) \ CInt(v2))
                            End If
                        Else
                            Throw New Exception("Error in trying to multiply or divide")
                        End If

                    Case eTokenType.operator_power
                        If priority >= ePriority.power Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.power)
                        If TypeOf v1 Is Double And TypeOf v2 Is Double Then
                            v1 = CDbl(v1) ^ CDbl(v2)
                        Else
                            Throw New Exception("Error in trying to raise to the power")
                        End If

                        '---------------------------------------
                        'modulus
                    Case eTokenType.operator_mod
                        ' mod is folded at the or level, below + and *, so "1 + 7 mod 4" computes
                        ' (1+7) mod 4 = 0; Double Mod keeps fractions, so 7.5 mod 2 is 1.5.
                        If priority >= ePriority.[or] Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.[or])
                        If TypeOf v1 Is Double And TypeOf v2 Is Double Then
                            v1 = CDbl(v1) Mod CDbl(v2)
                        Else
                            Throw New Exception("Error in Modulus operation")
                        End If

                        '---------------------------------------
                        'OR
                    Case eTokenType.operator_or
                        If priority >= ePriority.[or] Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.[or])
                        If TypeOf v1 Is Boolean And TypeOf v2 Is Boolean Then
                            v1 = CBool(v1) Or CBool(v2)
                        Else
                            Throw New Exception("Error in applying the OR operator. You can use OR only with boolean values")
                        End If

                        '---------------------------------------
                        ' Contains - string find 
                    Case eTokenType.operator_contains
                        ' contains shares the lowest level with &; it tests the ToString text of
                        ' both sides with String.Contains, which is case-sensitive, and yields a
                        ' Boolean.
                        If priority >= ePriority.concat Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.concat)
                        v1 = v1.ToString.Contains(v2.ToString)

                        '---------------------------------------
                        'XOR
                    Case eTokenType.operator_xor
                        If priority >= ePriority.[or] Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.[or])
                        If TypeOf v1 Is Boolean And TypeOf v2 Is Boolean Then
                            v1 = CBool(v1) Xor CBool(v2)
                        Else
                            Throw New Exception("Error in applying the XOR operator. You can use XOR only with boolean values")
                        End If

                        '---------------------------------------
                        'AND
                    Case eTokenType.operator_and
                        If priority >= ePriority.[and] Then Exit Do
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.[and])
                        If TypeOf v1 Is Boolean And TypeOf v2 Is Boolean Then
                            v1 = CBool(v1) And CBool(v2)
                        Else
                            Throw New Exception("You can use AND only with boolean values")
                        End If

                        '---------------------------------------
                        '= <> < > <= >=
                    Case eTokenType.operator_ne, eTokenType.operator_gt, _
                         eTokenType.operator_ge, eTokenType.operator_eq, _
                         eTokenType.operator_le, eTokenType.operator_lt

                        If priority >= ePriority.equality Then Exit Do
                        Dim OP As eTokenType = type
                        NextToken()
                        v2 = ParseExpr(v1, ePriority.equality)
                        ' A comparison needs both sides to have the same runtime type, so 1 = '1'
                        ' is rejected while 'a' < 'b' and true = false work. Because comparisons
                        ' chain to the left, "1<2<3" fails: True is then compared with 3.
                        If TypeOf v1 Is IComparable AndAlso _
                           v1.GetType.Equals(v2.GetType) Then
                            Dim c As Integer = CType(v1, IComparable).CompareTo(v2)
                            Select Case OP
                                Case eTokenType.operator_ne : v1 = (c <> 0)
                                Case eTokenType.operator_lt : v1 = (c < 0)
                                Case eTokenType.operator_le : v1 = (c <= 0)
                                Case eTokenType.operator_eq : v1 = (c = 0)
                                Case eTokenType.operator_ge : v1 = (c >= 0)
                                Case eTokenType.operator_gt : v1 = (c > 0)
                                    'other operations are not supported for equality
                            End Select
                        Else
                            Throw New Exception("Wrong operator")
                        End If

                        '---------------------------------------
                    Case Else
                        'Stop Do loop. This token can not be handled in this part of the loop
                        Exit Do
                End Select
            Loop
        Catch ex As Exception
            ' A message starting with "object reference" is the English text of a
            ' NullReferenceException, raised here when an operator meets a missing operand; it is
            ' replaced with a plainer message. Exceptions caught here leave as "?" strings, so
            ' callers check for that prefix.
            If ex.Message.ToLower.StartsWith("object reference") Then
                Return RaiseError("Unexpected error in expression")
            End If
            Return RaiseError(ex.Message)
        End Try
        Return v1
    End Function

    ''' <summary>
    ''' Takes the identifier's name, consumes an optional "(expression)" argument, and returns a
    ''' Double, or on any failure a "?" message without a position. With no parentheses, or empty
    ''' ones, the argument r stays Nothing, which is enough for pi, e and radian since they ignore
    ''' it.
    ''' </summary>
    Private Function GetFunction() As Object
        Dim r As Object = Nothing
        Dim fnName As String = value
        Dim fnValue As Double = 0
        ' Moves past the name so the next token can be checked for an opening parenthesis.
        NextToken()
        Try
            'evaluate functions with 1 parameter
            If type = eTokenType.open_parenthesis Then
                NextToken()
                If type = eTokenType.close_parenthesis Then
                    NextToken()
                Else
                    r = ParseExpr(0, ePriority.none)
                    If type = eTokenType.close_parenthesis Then
                        NextToken()
                    Else
                        Throw New Exception("End parenthesis not found")
                    End If
                End If
            End If
            '================================================================
            'save function results into variable fnValue
            'run checks if applicable
            '================================================================
            If fnName = "E" Then
                'scientific number
                If r Is Nothing Then Throw New Exception("Nothing is an illegal value scientific notation E. ")
                ' Uppercase E is the name that ScientificNotationToDecimal produces, so E(3) is
                ' 10^3 = 1000; this test runs before the case-insensitive Select, where e is
                ' Euler's number and ignores its argument.
                Return 10 ^ r
            End If
            ' Names are matched case-insensitively from here on.
            Select Case fnName.ToLower
                Case "abs"
                    fnValue = Math.Abs(r)
                Case "sqr"
                    ' sqr is the square root, and r must not be negative.
                    If r < 0 Then Throw New Exception(r.ToString & " is an illegal value for Sqr. ")
                    fnValue = Math.Sqrt(CDbl(r))
                Case "e"
                    fnValue = Math.E
                Case "radian"
                    ' radian returns 180/π, about 57.2958, the number of degrees in one radian,
                    ' rather than converting its argument.
                    fnValue = 180 / Math.PI
                Case "pi"
                    fnValue = Math.PI
                Case "val"
                    ' With a string argument, Val reads only its leading number, so val('12abc')
                    ' gives 12.
                    fnValue = Val(r)
                Case "ceiling"
                    fnValue = Math.Ceiling(r)
                Case "floor"
                    fnValue = Math.Floor(r)
                Case "int"
                    ' Int and Fix differ only for negative values: Int(-2.5) is -3, while
                    ' Fix(-2.5) is -2.
                    fnValue = Int(r)
                Case "fix"
                    fnValue = Fix(r)
                Case "ln"
                    If r <= 0 Then Throw New Exception(r.ToString & " is an illegal value for natural log. ")
                    fnValue = Math.Log(CDbl(r))
                Case "log"
                    If r <= 0 Then Throw New Exception(r.ToString & " is an illegal value for Log base10. ")
                    fnValue = Math.Log10(CDbl(r))
                Case "exp"
                    fnValue = Math.Exp(CDbl(r))

                Case "sin"
                    ' In degree mode the argument is scaled by π/180 first, so sin(30) gives about
                    ' 0.5; with RadianFlag set, sin(30) takes 30 radians.
                    If RadianFlag = True Then
                        fnValue = Math.Sin(CDbl(r))
                    Else : fnValue = Math.Sin(CDbl(r * Math.PI / 180))
                    End If
                Case "cos"
                    If RadianFlag = True Then
                        fnValue = Math.Cos(CDbl(r))
                    Else : fnValue = Math.Cos(CDbl(r * Math.PI / 180))
                    End If
                Case "tan"
                    If RadianFlag = True Then
                        fnValue = Math.Tan(CDbl(r))
                    Else : fnValue = Math.Tan(CDbl(r * Math.PI / 180))
                    End If

                    If fnValue.ToString.ToLower = "infinity" Then Throw New Exception(r.ToString & " is an illegal value for Tangent ")

                Case "sec"
                    If RadianFlag = True Then
                        fnValue = 1 / Math.Cos(CDbl(r))
                    Else : fnValue = 1 / Math.Cos(CDbl(r * Math.PI / 180))
                    End If
                    If fnValue.ToString.ToLower = "infinity" Then Throw New Exception(r.ToString & " is an illegal value for Secant ")

                Case "csc"
                    If RadianFlag = True Then
                        fnValue = 1 / Math.Sin(CDbl(r))
                    Else : fnValue = 1 / Math.Sin(CDbl(r * Math.PI / 180))
                    End If
                    If fnValue.ToString.ToLower = "infinity" Then Throw New Exception(r.ToString & " is an illegal value for Cosecant ")

                Case "cot"
                    If RadianFlag = True Then
                        fnValue = 1 / Math.Tan(CDbl(r))
                    Else : fnValue = 1 / Math.Tan(CDbl(r * Math.PI / 180))
                    End If
                    If fnValue.ToString.ToLower = "infinity" Then Throw New Exception(r.ToString & " is an illegal value for Cotangent ")

                Case "arcsin"
                    ' arcsin and arccos accept only -1 to 1; in degree mode the radian result is
                    ' scaled by 180/π, so arcsin(0.5) gives about 30.
                    If Math.Abs(r) > 1.0 Then Throw New Exception(r.ToString & " is an illegal value for ArcSin")
                    If RadianFlag = True Then
                        fnValue = Math.Asin(CDbl(r))
                    Else : fnValue = Math.Asin(CDbl(r)) * 180.0 / Math.PI
                    End If
                Case "arccos"
                    If Math.Abs(r) > 1.0 Then Throw New Exception(r.ToString & " is an illegal value for ArcCos.")
                    If RadianFlag = True Then
                        fnValue = Math.Acos(CDbl(r))
                    Else : fnValue = Math.Acos(CDbl(r)) * 180.0 / Math.PI
                    End If
                Case "arctan"
                    If RadianFlag = True Then
                        fnValue = Math.Atan(CDbl(r))
                    Else : fnValue = Math.Atan(CDbl(r)) * 180.0 / Math.PI
                    End If
                Case "arcsec"
                    ' arcsec and arccsc take the reciprocal and reuse acos and asin, so they need
                    ' a magnitude of at least 1: arcsec(2) is acos(0.5), about 60 in degree mode.
                    If Math.Abs(r) < 1 Then Throw New Exception(r.ToString & " is an illegal value for ArcSec.")
                    If RadianFlag = True Then
                        fnValue = Math.Acos(CDbl(1 / r))
                    Else : fnValue = Math.Acos(CDbl(1 / r)) * 180.0 / Math.PI
                    End If
                Case "arccsc"
                    If Math.Abs(r) < 1 Then Throw New Exception(r.ToString & " is an illegal value for ArcCsc.")
                    If RadianFlag = True Then
                        fnValue = Math.Asin(CDbl(1 / r))
                    Else : fnValue = Math.Asin(CDbl(1 / r)) * 180.0 / Math.PI
                    End If
                Case "arccot"
                    ' arccot uses atan(1/r), so only 0 is rejected; a negative r gives a negative
                    ' angle, so arccot(-1) is about -45 in degree mode.
                    If r = 0 Then Throw New Exception(r.ToString & " is an illegal value for ArcCot.")
                    If RadianFlag = True Then
                        fnValue = Math.Atan(CDbl(1 / r))
                    Else : fnValue = Math.Atan(CDbl(1 / r)) * 180.0 / Math.PI
                    End If
                Case "sinh"
                    ' The hyperbolic functions are built from Math.Exp, so sinh(0) is 0 and
                    ' cosh(0) is 1.
                    fnValue = (Math.Exp(CDbl(r)) - Math.Exp(CDbl(-r))) / 2.0
                Case "cosh"
                    fnValue = (Math.Exp(CDbl(r)) + Math.Exp(CDbl(-r))) / 2.0
                Case "tanh"
                    fnValue = (Math.Exp(CDbl(r)) - Math.Exp(CDbl(-r))) / (Math.Exp(CDbl(r)) + Math.Exp(CDbl(-r)))
                Case "sech"
                    fnValue = 2 / (Math.Exp(CDbl(r)) + Math.Exp(CDbl(-r)))
                Case "csch"
                    fnValue = 2 / (Math.Exp(CDbl(r)) - Math.Exp(CDbl(-r)))
                    If fnValue.ToString.ToLower = "infinity" Then Throw New Exception(r.ToString & " is illegal value for Csch.")

                Case "coth"
                    fnValue = (Math.Exp(CDbl(r)) + Math.Exp(CDbl(-r))) / (Math.Exp(CDbl(r)) - Math.Exp(CDbl(-r)))
                    If fnValue.ToString.ToLower = "infinity" Then Throw New Exception(r.ToString & " is illegal value for Coth.")

                Case "arcsinh"
                    ' arcsinh is ln(r + √(r²+1)), defined for every r.
                    fnValue = Math.Log(CDbl(r + Math.Sqrt(CDbl(r * r + 1))))
                Case "arccosh"
                    ' The checks before each inverse hyperbolic formula restrict r to that
                    ' function's domain: arccosh needs r ≥ 1, arctanh needs |r| < 1, arcsech needs
                    ' 0 < r ≤ 1, arccsch needs r ≠ 0 and arccoth needs |r| > 1. The inner Catch
                    ' blocks put r in front of the message.
                    If r < 1.0 Then Throw New Exception(r.ToString & " is an illegal value for ArcCosh.")
                    Try
                        fnValue = Math.Log(CDbl(r + Math.Sqrt(CDbl(r * r - 1))))
                    Catch ex As Exception
                        Throw New Exception(r.ToString & " - " & ex.Message)
                    End Try
                Case "arctanh"
                    If Math.Abs(r) >= 1.0 Then Throw New Exception(r.ToString & " is an illegal value for ArcTanh.")
                    Try
                        fnValue = 0.5 * (Math.Log(CDbl(1 + r)) - Math.Log(CDbl(1 - r)))
                    Catch ex As Exception
                        Throw New Exception(r.ToString & " - " & ex.Message)
                    End Try
                Case "arcsech"
                    If (r <= 0 Or r > 1.0) Then Throw New Exception(r.ToString & " is an illegal value for ArcSech. ")
                    Try
                        fnValue = Math.Log(CDbl(1 + Math.Sqrt(CDbl(1 - r * r)))) - Math.Log(CDbl(r))
                    Catch ex As Exception
                        Throw New Exception(r.ToString & " - " & ex.Message)
                    End Try
                Case "arccsch"
                    If r = 0.0 Then Throw New Exception(r.ToString & " is an illegal value for ArcCsch.")
                    Try
                        fnValue = Math.Log(CDbl(Math.Sqrt(CDbl(1 + 1 / r ^ 2)) + 1 / r))
                    Catch ex As Exception
                        Throw New Exception(r.ToString & " - " & ex.Message)
                    End Try
                Case "arccoth"
                    If Math.Abs(r) <= 1.0 Then Throw New Exception(r.ToString & " is an illegal value for ArcCoth.")
                    Try
                        fnValue = 0.5 * Math.Log(CDbl((r + 1) / (r - 1)))
                    Catch ex As Exception
                        Throw New Exception(r.ToString & " - " & ex.Message)
                    End Try
                Case Else
                    ' Also reached by uppercase keywords and by the empty name produced for an
                    ' unrecognised symbol.
                    Throw New Exception("Unknown function. ")
            End Select
            ' fnValue is a Double, so a function result can take part in any numeric operator.
            Return fnValue
        Catch ex As Exception
            ' The message gets a "? " prefix but no position, unlike RaiseError; ParseExpr passes
            ' this string on as the operand's value.
            Return "? " & ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Formats an error as "? msg at position N" using startpos, the start of the token being read
    ''' when the error is raised, which may lie after the token that caused it.
    ''' </summary>
    Public Function RaiseError(ByVal msg As String, Optional ByVal ex As Exception = Nothing) As String
        Return "? " & msg & " at position " & startpos.ToString
    End Function

    ''' <summary>
    ''' Rewrites uppercase E notation into text the parser reads: a digit before an E gets a "*"
    ''' inserted, and the sign and digits after the E are wrapped in parentheses, so "1.5E-3"
    ''' becomes "1.5*E(-3)" and evaluates to 0.0015. An E followed directly by a letter, as in
    ''' "Exp", is left unchanged.
    ''' </summary>
    Function ScientificNotationToDecimal(ByVal Exp As String) As String 'use when scientific notation including space
        ' All writing checks to alowable syntax must be in EvaluateExpression not ScientificNotationToDecimal
        Dim c As Char
        Dim ePart As String
        Dim TypeString As String
        Dim MultiplyString As String = "1234567890" 'Numbers are okay with out a multiply sign before them

        'Condition formula so that algorithm will work properly
        Exp = " " & Exp & " "
        ' The padding spaces added above mean the backward scan always reads a valid character
        ' before the first E, and they give the exponent scan a trailing character that ends the
        ' digits, so an exponent at the very end still gets its closing parenthesis.
        Dim index As Integer = 0
        'place * in front of the E if number is directly in front
        Do
            ' Finds the next E and looks back over spaces for a digit; "2 E3" also gets its "*",
            ' placed directly before the E.
            index = Exp.IndexOf("E", index)
            If index > -1 Then
                Dim xIndex As Integer = index - 1
                Do
                    c = Exp.Substring(xIndex, 1)
                    If CStr(c) = " " Then
                        xIndex -= 1
                    ElseIf MultiplyString.Contains(CStr(c)) Then
                        Exp = Exp.Substring(0, index) & "*" & Exp.Substring(index)
                        Exit Do
                    Else : Exit Do
                    End If
                Loop While xIndex > 0
                ' Steps past the E, which has moved one place right if a "*" was inserted, so the
                ' same E is not processed twice.
                index += 2
            End If
        Loop While index > -1

        index = -1
        Dim stringRegisteredChars As String
        Dim suffix As String

        Do
            stringRegisteredChars = String.Empty
            ' After an E, spaces and signs may come before the first digit; once a digit is seen
            ' only digits are allowed, so "E -5" becomes "E( -5)", while "E5.5" stops before the
            ' ".".
            TypeString = " 1234567890+-" 'ok,  space,  numbers  -+
            index = Exp.IndexOf("E", index + 1)
            If index > -1 Then
                ' ePart keeps the text up to and including the E and opens the parenthesis; the
                ' rest is rebuilt around the registered characters.
                ePart = Exp.Substring(0, index + 1) & "("
                For i As Integer = index + 1 To Exp.Length - 1
                    c = Exp.Chars(i)
                    If TypeString.Contains(CStr(c)) Then
                        stringRegisteredChars &= CStr(c) ' registered chars
                        If MultiplyString.Contains(CStr(c)) Then
                            TypeString = "1234567890"  'numbers only
                        End If
                    Else 'character does not belong to allowed type
                        If stringRegisteredChars = String.Empty Then Continue Do ' no chars were registered, so this E is no exponent (32E^e2, or in a name); the search goes on after it
                        suffix = Exp.Substring(i)
                        ' The next search starts one character after this E, on the inserted "(",
                        ' so the wrapped exponent is not wrapped again.
                        Exp = ePart & stringRegisteredChars & ")" & suffix
                        Exit For
                    End If
                Next
                'If only a substring is returned then end of string 
                If stringRegisteredChars.Trim = String.Empty Then Exit Do 'this is when we have reached the 1st E in the string.  Start deconstructing in reverse order
            End If
        Loop While index > -1
        ' Trim drops the padding spaces added at the start.
        Return Trim(Exp)
    End Function

    Private Sub jdCalculator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When the control loads, the icon panel is placed in the corner and the control collapses
        ' to icon size.
        Panel1.Location = New Point(1, 1) 'place icon
        Me.Size = New Size(30, 30)
    End Sub

    Private Sub ButtonEvaluate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEvaluate.Click
        ' A checked CheckBoxAngleMeasure means the trig functions work in radians.
        Dim radianCheck As Boolean = CheckBoxAngleMeasure.Checked

        ' Each result is appended on a new line, so the box keeps a history until mnuClear empties
        ' it.
        TextBoxResult.Text = TextBoxResult.Text & vbCrLf & EvaluateExpression(TextBoxExpression.Text, radianCheck)
        TextBoxResult.Select(TextBoxResult.Text.Length, 0) ' scroll to bottom of text box
        TextBoxResult.ScrollToCaret()
    End Sub

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Click
        IconClickCount += 1
        ' Integer and floating division agree only for an even count, so odd clicks (1, 3, ...)
        ' expand the control to 270x170 and even clicks collapse it to 30x30.
        If IconClickCount \ 2 = IconClickCount / 2 Then    'modulo function
            Me.Size = New Size(30, 30)
        Else
            Me.Size = New Size(270, 170)
        End If
    End Sub

    Private Sub mnuClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClear.Click
        TextBoxResult.Text = String.Empty
    End Sub

    Private Sub TextBoxExpression_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxExpression.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Marking the key handled keeps the Enter character out of the text box before
            ' evaluation runs through the button's handler.
            e.Handled = True
            ButtonEvaluate.PerformClick()
        End If
    End Sub

    Private Sub ButtonMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMinimize.Click
        ' Collapses to icon size; IconClickCount is left as it is.
        Me.Size = New Size(30, 30)
    End Sub
End Class
