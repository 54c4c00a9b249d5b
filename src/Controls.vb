' Runs a small rule language of IF/THEN/ELSE controls over tag values held in IOVRecord.
' DecodeIfStatement and DecodeThenStatement split statement text into tokens inside added #
' markers. They check each @tag name with FindDbTagName and turn infix text into comma-separated
' postfix lists using an operator stack. DoControlLanguage reads only the Parsed fields, so the
' decoded strings must be stored there before it runs. On each call it evaluates each control's IF
' with SolveIfStatement, then runs the "!"-separated THEN or ELSE assignments through
' SolveThenStatement. Both solvers repeatedly apply the leftmost operator to the two entries
' before it, reading tags through GetVarValue and writing the target through SetVarValue.
Imports System.Math
Module CONTROLS
    'structure of each control
    Structure gControl
        ''' <summary>
        ''' Source text of the IF condition, kept beside its decoded form in ParsedIf.
        ''' </summary>
        Dim Ifa As String
        Dim ParsedIf As String
        Dim Thena As String
        Dim ParsedThen As String
        Dim Elsea As String
        Dim ParsedElse As String
        ''' <summary>
        ''' Holds the unmasked result of the last IF evaluation (1, 0, -1 or -2), written on every
        ''' pass.
        ''' </summary>
        Dim FT As Short 'indicates if true or false condition applies in sequencer task
        ''' <summary>
        ''' When nonzero, THEN fires only on the pass where the IF turns true: true, true, false,
        ''' true gives THEN, nothing, ELSE, THEN.
        ''' </summary>
        Dim FTEnable As Short 'enable reset state of FT at start of sequencer task
    End Structure
    Public Const NUM_CONTROLS As Integer = 150
    Public Const NUM_VAR As Integer = 10
    ''' <summary>
    ''' Slot 0 is never used; controls live at 1 to NUM_CONTROLS, and DoControlLanguage visits 1 to
    ''' gNum_Controls.
    ''' </summary>
    Public gControlArray(0 To NUM_CONTROLS) As gControl
    Public Vars(0 To NUM_VAR) As Single 'values across the control
    ''' <summary>
    ''' Set to 1 at the end of every DoControlLanguage pass that gets past both of its guards.
    ''' </summary>
    Public gSU As Integer
    ''' <summary>
    ''' Number of controls scanned; it must not exceed NUM_CONTROLS or the array index overflows.
    ''' </summary>
    Public gNum_Controls As Integer
    ''' <summary>
    ''' Zero makes DoControlLanguage return at once; ClearControls sets it to zero.
    ''' </summary>
    Public gEnableControl As Integer
    '
    'check if a string is a maths function
    Function CheckFn(S As String) As Integer
        ' Returns -1, which VB treats as True, so callers use the result directly in an If; the
        ' match is exact and case-sensitive.
        CheckFn = 0
        If (S = "SIN") Or (S = "COS") Or (S = "TAN") Or (S = "ATN") Then CheckFn = -1
        If (S = "ABS") Or (S = "LOG") Or (S = "EXP") Or (S = "SQR") Then CheckFn = -1
    End Function
    '
    'clear all current parameters relate to controls
    Sub ClearControls()
        Dim I As Integer
        ' Only the source text and the FT flags are reset; the Parsed strings keep their old
        ' contents.
        For I = 1 To NUM_CONTROLS
            gControlArray(I).Ifa = ""
            gControlArray(I).Thena = ""
            gControlArray(I).Elsea = ""
            gControlArray(I).FT = 0
            gControlArray(I).FTEnable = 0
        Next
        gEnableControl = 0
    End Sub
    '
    'job of this function is to convert a control IF statement to list of serial mnemonic tags delimited
    'by commas. Any operand or mathmatical operator is a seperate parameter delimted by a comma.
    Function DecodeIfStatement(sStr As String, ByRef IfStr As String, ByRef ErrStr As String) As Integer
        Dim A As String, I As Integer, Count As Integer
        Dim n, P As Integer, CT As Integer, S As Integer
        Dim P1 As String, PP, Bracketcount As Integer
        ' Token kinds: 1 numeric literal, 2 @tag, 3 operator, bracket or #, 4 bare word
        ' (rejected). Slots 1 to 30 are used, which caps a statement at 30 tokens including the
        ' two # markers.
        Dim TokenText(0 To 30) As Object
        Dim TokenKinds(0 To 30) As Object
        Dim pStr(0 To 30) As String
        ' Operator stack, with Count as its next free slot, so at most 10 operators can be
        ' pending; pStr is the postfix output, with P as its next free slot.
        Dim Lastop(0 To 10) As Object
        Dim Bcount As Integer
        Dim TokenNo, LastT As Integer, P2 As String
        Dim ID As Integer, PrevT As Object, ThisT As Object
        For I = 1 To 30
            pStr(I) = ""
        Next
        'handle no statement
        If sStr = "" Then
            ' A blank condition decodes to ",", which SolveIfStatement takes as true.
            DecodeIfStatement = 1
            IfStr = pStr(1) & ","
            GoTo returnit
        End If
        ' The closing # guarantees that the scanner always meets a token before running off the
        ' end; the pair also opens and closes the operator stack.
        sStr = "#" & sStr & "#"
        n = Len(sStr)
        S = 1
        Count = 1
        P = 1
        I = 1
        Do
            P1 = ""
            PP = 0
            CT = 0
            ' Characters that start no token, such as spaces, leave CT at 0 and are passed over as
            ' S advances.
            Do
                A = Mid(sStr, S, 1)
                ' Numbers are runs of digits and dots only; no sign is read, so a minus is skipped
                ' like a space.
                If (A >= "0" And A <= "9") Or A = "." Then
                    Do While ((A >= "0" And A <= "9") Or A = ".")
                        P1 = P1 & A
                        S = S + 1
                        A = Mid(sStr, S, 1)
                    Loop
                    A = ""
                    ' Steps back one, because the S + 1 at the bottom of the loop would otherwise
                    ' skip the character that ended the number.
                    S = S - 1
                    CT = -1
                    PP = 1
                End If
                ' A tag is "@" followed by uppercase letters, digits or underscores.
                If (A = "@") Then
                    P1 = P1 & A
                    S = S + 1
                    A = Mid(sStr, S, 1)
                    Do While ((A >= "A" And A <= "Z") Or (A >= "0" And A <= "9") Or (A = "_"))
                        P1 = P1 & A
                        S = S + 1
                        A = Mid(sStr, S, 1)
                    Loop
                    PP = 2
                    CT = -1
                    S = S - 1
                    A = ""
                End If
                ' Any bare uppercase word is an error: the function returns -2 with the word in
                ' ErrStr.
                If (A >= "A" And A <= "Z") Then
                    Do While ((A >= "A" And A <= "Z") Or (A >= "0" And A <= "9") Or (A = "_"))
                        P1 = P1 & A
                        S = S + 1
                        A = Mid(sStr, S, 1)
                    Loop
                    PP = 4
                    DecodeIfStatement = -2
                    ErrStr = P1
                    Exit Function
                End If
                ' Single-character operators, with "<" extended to "<>" or "<=", and ">" extended
                ' to ">=".
                If (A = "=" Or A = "<" Or A = ">" Or A = "#" Or A = "(" Or A = ")" Or A = "&" Or A = "|") Then
                    P1 = A
                    Select Case A
                        Case "<"
                            S = S + 1
                            A = Mid(sStr, S, 1)
                            If (A = ">") Then
                                P1 = P1 & A
                                S = S + 1
                            End If
                            If (A = "=") Then
                                P1 = P1 & A
                                S = S + 1
                            End If
                        Case ">"
                            S = S + 1
                            A = Mid(sStr, S, 1)
                            If (A = "=") Then
                                P1 = P1 & A
                                S = S + 1
                            End If
                        Case Else
                            S = S + 1
                    End Select
                    PP = 3
                    CT = -1
                    S = S - 1
                    A = ""
                End If
                S = S + 1
            Loop While CT = 0
            If PP = 2 Then
                ' The lookup uses the name without its "@"; an ID of 0 means unknown, and ErrStr
                ' returns the tag with its "@".
                Call FindDbTagName(Mid(P1, 2), ID)
                If ID = 0 Then
                    DecodeIfStatement = -2
                    ErrStr = P1
                    Exit Function
                End If
            End If
            TokenText(I) = P1
            TokenKinds(I) = PP
            I = I + 1
        Loop While S <= n
        ' Second pass converts the token list to postfix using the Lastop stack.
        TokenNo = 1
        Bcount = 0
        Bracketcount = 0
        Do
            P2 = ""
            LastT = 0
            P1 = TokenText(TokenNo)
            ' Numbers and tags go straight to the output in their original order.
            If TokenKinds(TokenNo) = 1 Or TokenKinds(TokenNo) = 2 Then
                pStr(P) = TokenText(TokenNo)
                P = P + 1
            End If
            If TokenKinds(TokenNo) = 3 Then P2 = TokenText(TokenNo)
            'operand and whole mathematics operators
            If P2 = "=" Or P2 = "<" Or P2 = "<=" Or P2 = ">" Or P2 = ">=" Or P2 = "<>" Or P2 = "#" Or P2 = "(" Or P2 = ")" Or P2 = "&" Or P2 = "|" Then
                ' Comparisons bind tighter than & and |. Equal ranks pop before pushing, so each
                ' group evaluates left to right: "@A>5&@B=1" becomes "@A,5,>,@B,1,=,&".
                If Count > 1 Then
                    ' The closing # flushes every pending operator; meeting the opening # ends the
                    ' scan, and meeting "(" means a bracket was never closed.
                    If P2 = "#" And Count > 1 Then
                        PrevT = Lastop(Count - 1)
                        If PrevT = "#" Then
                            LastT = 4
                        ElseIf PrevT = "=" OrElse PrevT = "<" OrElse PrevT = "<=" OrElse PrevT = ">" OrElse PrevT = ">=" OrElse PrevT = "<>" OrElse PrevT = "&" OrElse PrevT = "|" Then
                            LastT = 2
                        ElseIf PrevT = "(" Then
                            LastT = 5
                        End If
                    End If
                    ' An arriving & or | first pops any comparison or & or | on top, and is pushed
                    ' over # or "(".
                    If P2 = "&" Or P2 = "|" Then
                        ThisT = Lastop(Count - 1)
                        If ThisT = "#" Then
                            LastT = 1 ' insert current
                        ElseIf ThisT = "&" OrElse ThisT = "|" OrElse ThisT = "=" OrElse ThisT = "<" OrElse ThisT = "<=" OrElse ThisT = ">" OrElse ThisT = ">=" OrElse ThisT = "<>" Then
                            LastT = 2
                        ElseIf ThisT = "(" Then
                            LastT = 1
                        End If
                    End If
                    ' An arriving comparison pops a comparison on top and is pushed over #, &, |
                    ' or "(".
                    If P2 = "=" Or P2 = "<>" Or P2 = "<" Or P2 = ">" Or P2 = "<=" Or P2 = ">=" Then
                        PrevT = Lastop(Count - 1)
                        If PrevT = "=" OrElse PrevT = "<>" OrElse PrevT = ">" OrElse PrevT = "<" OrElse PrevT = ">=" OrElse PrevT = "<=" Then
                            LastT = 2
                        ElseIf PrevT = "#" OrElse PrevT = "&" OrElse PrevT = "|" Then
                            LastT = 1
                        ElseIf PrevT = "(" Then
                            LastT = 1
                        End If
                    End If
                    If P2 = "(" Then LastT = 1
                    ' ")" pops operators until its "(", which is then discarded; reaching #
                    ' instead means there is no matching "(".
                    If P2 = ")" Then
                        LastT = 2
                        ThisT = Lastop(Count - 1)
                        If ThisT = "#" Then
                            LastT = 5
                        ElseIf ThisT = "(" Then
                            LastT = 3
                        End If
                    End If
                Else 'first element is #
                    ' The first token is always the added #, which becomes the bottom marker of
                    ' the stack.
                    If P2 = "#" And Count = 1 Then
                        Lastop(1) = "#"
                        Count = Count + 1
                    End If
                End If
            End If
            ' 1 pushes the operator. 2 moves the stack top to the output and revisits the same
            ' token, since TokenNo is stepped back. 3 drops a matching "(". 4 means the closing #
            ' met the opening # with the stack empty. 5 marks an unmatched bracket.
            Select Case LastT
                Case 1
                    Lastop(Count) = P2
                    Count = Count + 1
                Case 2
                    pStr(P) = Lastop(Count - 1)
                    Count = Count - 1
                    P = P + 1
                    TokenNo = TokenNo - 1
                Case 3
                    Count = Count - 1
                Case 4
                    Bcount = -1
                Case 5
                    Bracketcount = -1
            End Select
            TokenNo = TokenNo + 1
        Loop While TokenNo <= I And Bracketcount = 0 And Bcount = 0
        ' The empty entry makes IfStr end with ",,", giving SolveIfStatement the empty fields that
        ' end its scans.
        pStr(P) = ""
        IfStr = ""
        ' IfStr is filled only when the closing # met the opening #; otherwise it stays empty.
        If Bcount = -1 Then
            For I = 1 To P
                IfStr = IfStr & pStr(I) & ","
            Next I
        End If
        DecodeIfStatement = 1
        ' An unmatched bracket is a syntax error.
        If Bracketcount = -1 Then DecodeIfStatement = -1
returnit:
    End Function
    '
    'this routine processes all the if statements in each control line. If the if conditions are true as
    'evaluated by the solve procedure, then the next control will be executed else the control block will be ignored
    Sub DoControlLanguage()
        Dim A As String, Init As Integer, X As Integer, y As Integer
        Dim Ctrln As Integer, S1 As String
        ' Nothing runs until control is enabled and at least one control is defined.
        If gEnableControl = 0 Then Exit Sub
        If gNum_Controls = 0 Then Exit Sub
        For Ctrln = 1 To gNum_Controls
            S1 = gControlArray(Ctrln).ParsedIf
            ' X is 1 for true, 0 for false and negative for an error; Init keeps that value before
            ' any masking.
            X = SolveIfStatement(S1)
            Init = X
            'can only be true once
            If X > 0 Then
                ' With the latch on, a true IF that was already true last pass is turned into -1,
                ' so neither block runs.
                If gControlArray(Ctrln).FTEnable <> 0 Then
                    If gControlArray(Ctrln).FT > 0 Then X = -1 'true block
                End If
            End If
            ' Storing the unmasked result means a false or failed evaluation re-arms the latch for
            ' the next true one.
            gControlArray(Ctrln).FT = Init
            If X > 0 Then
                If gControlArray(Ctrln).Thena <> "" Then
                    A = gControlArray(Ctrln).ParsedThen
                    If A <> "" Then
                        X = 1
                        Do
                            ' ParsedThen holds one decoded assignment per "!"-separated segment.
                            ' Each result is ignored, so a failing segment does not stop the ones
                            ' after it.
                            y = InStr(X, A, "!", CompareMethod.Text)
                            If y = 0 Then
                                S1 = Mid(A, X)
                            Else
                                S1 = Mid(A, X, y - X)
                            End If
                            SolveThenStatement(S1)
                            ' After the last segment y is 0, so X ends at 1, which keeps the ELSE
                            ' test below from also firing.
                            X = y + 1
                        Loop While y > 0
                    End If
                End If
            End If
            ' ELSE runs only for an exact 0; errors (-1 or -2) and a latched true run no block.
            If X = 0 Then
                If gControlArray(Ctrln).Elsea <> "" Then
                    A = gControlArray(Ctrln).ParsedElse
                    If A <> "" Then
                        X = 1
                        Do
                            y = InStr(X, A, "!", CompareMethod.Text)
                            If y = 0 Then
                                S1 = Mid(A, X)
                            Else
                                S1 = Mid(A, X, y - X)
                            End If
                            SolveThenStatement(S1)
                            X = y + 1
                        Loop While y > 0
                    End If
                End If
            End If
        Next
        ' Runs after every scan, so gSU is 0 only until the first completed pass.
        gSU = 1 'disable start up flag
    End Sub

    'get and return value of variable
    Function GetVarValue(ByVal Var As Object, ByRef ErrStatus As Integer)
        ' Var carries a leading @, which is dropped before the lookup; an unknown tag yields 0 and
        ' hands ErrStatus -1 back to the caller.
        Dim ID As Integer
        ErrStatus = 0
        ' The return type is Object, so the caller gets whatever IOVRecord stores in Value.
        Call FindDbTagName(Mid(Var, 2), ID)
        If ID <> 0 Then
            GetVarValue = IOVRecord(ID).Value
        Else
            ErrStatus = -1
            GetVarValue = 0
        End If
    End Function
    '
    'set preset control variables
    Sub SetUpReservedTags()
        Dim I As Integer
        ' Records 1025 to 1030 are given names, labels and units here; no values are set.
        IOVRecord(1025).TagName = "TS"
        IOVRecord(1025).label = "Time In Secs"
        IOVRecord(1025).Units = "Secs"
        IOVRecord(1026).TagName = "HR"
        IOVRecord(1026).label = "Hour Of Day"
        IOVRecord(1026).Units = "Hours"
        IOVRecord(1027).TagName = "MN"
        IOVRecord(1027).label = "Minutes of Day"
        IOVRecord(1027).Units = "Mins"
        IOVRecord(1028).TagName = "SC"
        IOVRecord(1028).label = "Secs of Day"
        IOVRecord(1028).Units = "Secs"
        IOVRecord(1029).TagName = "DW"
        IOVRecord(1029).label = "Day of Week"
        IOVRecord(1029).Units = ""
        IOVRecord(1030).TagName = "SU"
        IOVRecord(1030).label = "Start Up Flag"
        IOVRecord(1030).Units = ""
        ' Fixed configuration for the reserved records: analog, address 1, raw and engineering
        ' pairs 0/0 and 1/1, and no bit extraction.
        For I = 1025 To 1030
            IOVRecord(I).AnOrDig = ANALOG
            IOVRecord(I).ModbusAddr = 1
            'don't need the fields below but set standard values anyway
            IOVRecord(I).IONo = 0
            IOVRecord(I).RawValue1 = 0
            IOVRecord(I).EngValue1 = 0
            IOVRecord(I).RawValue2 = 1
            IOVRecord(I).EngValue2 = 1
            IOVRecorda(I).ExtractBits = False
            IOVRecorda(I).StartBit = 0
            IOVRecorda(I).EndBit = 0
            IOVRecordb(I).RawRegister = 0
        Next
    End Sub
    '
    'used in control language to set a tagname to a value
    Function SetVarValue(ByVal Var As String, ByVal Varval As Object) As Integer
        Dim ID As Integer, C As Integer
        ' Var must carry a leading "@"; the first character is dropped unchecked.
        Var = Mid(Var, 2) 'removes @
        Call FindDbTagName(Var, ID)
        If ID > 0 Then
            If IOVRecord(ID).AnOrDig = ANALOG Then
                If IOVRecord(ID).IOType = HOLDREG Then
                    ' The comparison is made in the tag's own units before conversion, so an
                    ' unchanged value queues no write.
                    If Varval <> IOVRecord(ID).Value Then
                        ' The value has c subtracted and is then divided by m; assigning to the
                        ' Integer C rounds to the nearest whole number, with halves going to even.
                        Varval = (Varval - IOVRecord(ID).c) / IOVRecord(ID).m
                        C = Varval
                        IOVRecord(ID).NewValue = C
                        ' The write is only queued, by setting NewValue, WriteValue and the global
                        ' gbOutput flag.
                        IOVRecord(ID).WriteValue = True
                        gbOutput = True
                    End If
                End If
                ' Variables take the value directly, with no scaling and no change check.
                If IOVRecord(ID).IOType = DAQVARIABLE Then IOVRecord(ID).Value = Varval
            Else
                ' Digital tags accept exactly 0 or 1; any other value returns -1 and changes
                ' nothing.
                If Varval = 0 Or Varval = 1 Then
                    If IOVRecord(ID).IOType = DAQVARIABLE Then IOVRecord(ID).Value = Varval
                    ' A coil is queued only when the new state differs from the current Value.
                    If IOVRecord(ID).IOType = COIL Then
                        If Varval <> IOVRecord(ID).Value Then
                            C = Varval
                            IOVRecord(ID).NewValue = C
                            IOVRecord(ID).WriteValue = True
                            gbOutput = True
                        End If
                    End If
                Else
                    SetVarValue = -1
                    Exit Function
                End If
            End If
        Else
            ' An unknown tag returns -1.
            SetVarValue = -1
            Exit Function
        End If
        ' Also returns 1 when the tag's IOType matches no branch, even though nothing was changed.
        SetVarValue = 1
    End Function
    '
    'processes the if condition and returns true (1) false (0), or error (-1 or -2)
    Function SolveIfStatement(sStr As String) As Integer
        Dim X As Integer, c As Object, TagError As Integer, Ename As Integer
        Dim CommaPos As Integer, Res As Object, N1 As Object, N2 As Object, Finish As Integer
        Dim Tokens(0 To 30) As Object, Y As Integer, Oper As Object, Escape As Integer
        Y = 1
        X = 1
        'If no if condition return true
        If sStr = "," Then
            SolveIfStatement = 1
            Exit Function
        End If
        Do
            ' Splits the postfix list on commas into Tokens(1) onward, keeping the empty trailing
            ' fields.
            CommaPos = InStr(X, sStr, ",", CompareMethod.Text)
            If CommaPos > 0 Then
                Tokens(Y) = Mid(sStr, X, CommaPos - X)
                X = CommaPos + 1
            Else
                Tokens(Y) = Mid(sStr, X)
            End If
            Y = Y + 1
        Loop While CommaPos >= 1
        ' Escape indexes the last meaningful slot and shrinks by two with each reduction.
        Escape = Y - 2
        TagError = 0
        c = False
        ' Each pass reduces one operator. Postfix order guarantees that the leftmost operator's
        ' operands are the two tokens just before it. With @T1 = 7 and @T2 = 1,
        ' "@T1,5,>,@T2,1,=,&" becomes " 1,@T2,1,=,&", then " 1, 1,&", then " 1".
        Do While c = False And Finish = 0
            Y = 1
            ' The scan stops at the first operator or at an empty field; the empty fields left by
            ' the decoder end the last pass.
            Do While Tokens(Y) <> "=" And Tokens(Y) <> ">" And Tokens(Y) <> "<" And Tokens(Y) <> ">=" And Tokens(Y) <> "<=" And Tokens(Y) <> "<>" And Tokens(Y) <> "|" And Tokens(Y) <> "&" And Tokens(Y) <> ""
                Y = Y + 1
            Loop
            Oper = Tokens(Y)
            If Tokens(Y) = "" Then
                c = True
            Else
                ' Literals are read with Val; anything else is looked up as a tag, and a failed
                ' lookup is remembered but does not stop evaluation.
                If Not IsNumeric(Tokens(Y - 2)) Then
                    N1 = GetVarValue(Tokens(Y - 2), Ename)
                    If Ename <> 0 Then TagError = -1
                Else
                    N1 = Val(Tokens(Y - 2))
                End If
                If Not IsNumeric(Tokens(Y - 1)) Then
                    N2 = GetVarValue(Tokens(Y - 1), Ename)
                    If Ename <> 0 Then TagError = -1
                Else
                    N2 = Val(Tokens(Y - 1))
                End If
                Select Case Oper
                    Case "="
                        If N1 = N2 Then Res = 1 Else Res = 0
                    Case "<>"
                        If N1 <> N2 Then Res = 1 Else Res = 0
                    Case ">"
                        If N1 > N2 Then Res = 1 Else Res = 0
                    Case ">="
                        If N1 >= N2 Then Res = 1 Else Res = 0
                    Case "<"
                        If N1 < N2 Then Res = 1 Else Res = 0
                    Case "<="
                        If N1 <= N2 Then Res = 1 Else Res = 0
                    ' & and | treat only the exact value 1 as true; any other number counts as
                    ' false.
                    Case "&"
                        If N1 = 1 And N2 = 1 Then Res = 1 Else Res = 0
                    Case "|"
                        If N1 = 1 Or N2 = 1 Then Res = 1 Else Res = 0
                End Select
                ' Str gives a leading space, such as " 1", which IsNumeric and Val still accept on
                ' later passes.
                Tokens(Y - 2) = Str(Res)
                ' Shifts everything after the operator left by two, closing the gap left by the
                ' consumed operand and operator.
                For X = Y + 1 To Escape
                    Tokens(X - 2) = Tokens(X)
                Next X
                Escape = Escape - 2
                Tokens(Escape) = ""
            End If
        Loop
        ' Any failed tag lookup returns -2, whatever the computed result.
        If TagError = -1 Then
            SolveIfStatement = -2
            Exit Function
        End If
        ' The reduced value must be exactly 1 or 0; a lone tag or any other number gives -1.
        If IsNumeric(Tokens(1)) Then
            If Tokens(1) = 1 Or Tokens(1) = 0 Then SolveIfStatement = Tokens(1) : Exit Function
            SolveIfStatement = -1
        Else
            SolveIfStatement = -1
        End If
    End Function
    '
    'process the control THEN statement.
    'Evaluate staements and varible values and calls appropriate procedures to set values.
    Function SolveThenStatement(sStr As String) As Integer
        Dim X As Integer, c As Object, TagError As Integer, Ename As Integer
        Dim CommaPos As Integer, N2 As Object
        Dim Tokens(0 To 30) As Object, y As Integer, Oper As Object, Escape As Integer
        Dim Varname As String, Varval As Object
        ' Starting y at 0 sends the first field, the destination tag, to Varname.
        y = 0
        X = 1
        Varname = ""
        Do
            CommaPos = InStr(X, sStr, ",", CompareMethod.Text)
            If CommaPos > 0 Then
                ' With y at 0 the first field goes to Varname, so Tokens(1) holds the first postfix
                ' token.
                If y = 0 Then
                    Varname = Mid(sStr, X, CommaPos - X)
                    X = CommaPos + 1
                Else
                    Tokens(y) = Mid(sStr, X, CommaPos - X)
                    X = CommaPos + 1
                End If
            Else
                ' The field after the last comma lands in Tokens(y), which is the final empty
                ' field of a decoded statement.
                Tokens(y) = Mid(sStr, X)
            End If
            y = y + 1
        Loop While CommaPos >= 1
        Escape = y - 2
        TagError = 0
        c = False
        ' Unlike the IF solver, this loop stops after the reduction in which a tag lookup fails.
        Do While c = False And TagError = 0
            y = 1
            ' Function names are found like binary operators. Their first operand is the dummy "1"
            ' that DecodeThenStatement inserts, and it is ignored.
            Do While Tokens(y) <> "+" And Tokens(y) <> "-" And Tokens(y) <> "*" And Tokens(y) <> "/" And Tokens(y) <> "%" And Tokens(y) <> "^" And Tokens(y) <> "" And Tokens(y) <> "SIN" And Tokens(y) <> "COS" And Tokens(y) <> "TAN" And Tokens(y) <> "ATN" And Tokens(y) <> "ABS" And Tokens(y) <> "LOG" And Tokens(y) <> "EXP" And Tokens(y) <> "SQR"
                y = y + 1
            Loop
            Oper = Tokens(y)
            If Tokens(y) = "" Then
                c = True
            Else
                If Not IsNumeric(Tokens(y - 2)) Then
                    Varval = GetVarValue(Tokens(y - 2), Ename)
                    If Ename <> 0 Then TagError = -1
                Else
                    Varval = Val(Tokens(y - 2))
                End If
                If Not IsNumeric(Tokens(y - 1)) Then
                    N2 = GetVarValue(Tokens(y - 1), Ename)
                    If Ename <> 0 Then TagError = -1
                Else
                    N2 = Val(Tokens(y - 1))
                End If
                Select Case Oper
                    Case "+"
                        Varval = Varval + N2
                    Case "-"
                        Varval = Varval - N2
                    Case "*"
                        Varval = Varval * N2
                    ' Division by zero yields 0 rather than an exception.
                    Case "/"
                        If N2 <> 0 Then
                            Varval = Varval / N2
                        Else
                            Varval = 0
                        End If
                    Case "%"
                        ' Mod keeps the sign of the left operand: -7 % 3 gives -1.
                        Varval = Varval Mod N2
                    Case "^"
                        Varval = Varval ^ N2
                    Case "SIN"
                        ' System.Math trigonometry works in radians.
                        Varval = Sin(N2)
                    Case "COS"
                        Varval = Cos(N2)
                    Case "TAN"
                        Varval = Tan(N2)
                    Case "ABS"
                        Varval = Abs(N2)
                    Case "LOG"
                        ' LOG is the natural logarithm; an argument of 0 yields 0.
                        If N2 <> 0 Then Varval = Math.Log(N2) Else Varval = 0
                    Case "SQR"
                        Varval = Sqrt(N2)
                    Case "ATN"
                        Varval = Atan(N2)
                    Case "EXP"
                        Varval = Exp(N2)
                End Select
                ' Str always writes "." as the decimal point, so Val can read it back on later
                ' passes.
                Tokens(y - 2) = Str(Varval)
                For X = y + 1 To Escape
                    Tokens(X - 2) = Tokens(X)
                Next X
                Escape = Escape - 2
                Tokens(Escape) = ""
            End If
        Loop
        'return error
        If TagError = -1 Then
            SolveThenStatement = -1
            Exit Function
        End If
        'set variable to value
        If IsNumeric(Tokens(1)) Then
            X = SetVarValue(Varname, Tokens(1))
            If X = 1 Then SolveThenStatement = 1 Else SolveThenStatement = -1
        Else
            Varval = GetVarValue(Tokens(1), Ename)
            If Ename <> 0 Then SolveThenStatement = -1 : Exit Function
            X = SetVarValue(Varname, Varval)
            If X = 1 Then SolveThenStatement = 1 Else SolveThenStatement = -1
        End If
    End Function
    '
    'decodes a then statement
    'problem with significant minus sign in negative numbers eg it t3=-3.2 #t3#,t1*t2,#,-,#,3.2,#,&,#
    Function DecodeThenStatement(sStr As String, ByRef ThenStr As String, ByRef ErrStr As String) As Integer
        ' Here Count is the output stack pointer and P1 is the operator stack pointer, the reverse
        ' of their use in DecodeIfStatement.
        Dim A As String, I As Integer, CT As Integer, Count As Integer, VBeg As Integer, V As Integer, PP As Integer, S As Integer
        Dim N As String, n1 As Integer, P As String, P1 As Integer, VarName As String, ID As Integer
        Dim X As Integer, J As Integer, K As Integer, Bcount As Integer, Bracketcount As Integer
        Dim TokenKinds(0 To 30) As Object
        ' Stack has slots 1 to 10, which bounds the postfix output including its closing empty
        ' entry; Lastop bounds pending operators to 10.
        Dim pStr(0 To 30) As Object, Lastop(0 To 10) As Object, Stack(0 To 10) As Object, ThisOp As Object
        'set up control variables & strings
        VarName = ""
        'leave if no statement
        If sStr = "" Then DecodeThenStatement = 0 : Exit Function
        'process variable name
        ' The "=" is found in the trimmed statement, where the split below is made.
        VBeg = InStr(1, Trim(sStr), "=", CompareMethod.Text)
        ' A name is split off only when "=" comes after at least one character; otherwise VarName
        ' stays empty.
        If VBeg > 1 Then
            sStr = Trim(sStr)
            VarName = Mid(sStr, 1, VBeg - 1)
            sStr = Mid(sStr, VBeg + 1)
        End If
        'check variable name is error free
        Call FindDbTagName(Mid(VarName, 2), ID)
        If ID = 0 Then
            DecodeThenStatement = -2
            ErrStr = VarName
            GoTo Finished
        End If
        'get parameters in decoded statement
        sStr = "#" & sStr & "#"
        n1 = Len(sStr)
        S = 1
        P1 = 1
        Count = 1
        I = 1
        Do
            P = ""
            N = ""
            PP = 0
            CT = 0
            Do
                A = Mid(sStr, S, 1)
                If (A >= "0" And A <= "9") Or A = "." Then
                    Do While ((A >= "0" And A <= "9") Or A = ".")
                        P = P & A
                        S = S + 1
                        A = Mid(sStr, S, 1)
                    Loop
                    A = ""
                    S = S - 1
                    CT = -1
                    PP = 1
                End If
                If (A = "@") Then
                    P = P & A
                    S = S + 1
                    A = Mid(sStr, S, 1)
                    Do While ((A >= "A" And A <= "Z") Or (A >= "0" And A <= "9") Or (A = "_"))
                        P = P & A
                        S = S + 1
                        A = Mid(sStr, S, 1)
                    Loop
                    PP = 2
                    CT = -1
                    S = S - 1
                    A = ""
                End If
                ' Words may contain letters and digits but no underscore, and must be one of the
                ' CheckFn names.
                If (A >= "A" And A <= "Z") Then
                    Do While ((A >= "A" And A <= "Z") Or (A >= "0" And A <= "9"))
                        P = P & A
                        S = S + 1
                        A = Mid(sStr, S, 1)
                    Loop
                    ' A function emits a "1" token before its name, so the evaluator always finds
                    ' two operands: "SIN(@X)" becomes "1,@X,SIN".
                    If CheckFn(P) Then
                        PP = 3
                        N = "1"
                        CT = -1
                        S = S - 1
                        A = ""
                    Else
                        'error
                        PP = 4
                        DecodeThenStatement = -2
                        ErrStr = P
                        GoTo Finished
                    End If
                End If
                ' Only single-character operators exist here; "=" after the destination name is
                ' tokenised but no precedence rule handles it.
                If A = "=" Or A = "+" Or A = "-" Or A = "*" Or A = "/" Or A = "%" Or A = "^" Or A = "#" Or A = "(" Or A = ")" Then
                    P = A
                    S = S + 1
                    PP = 3
                    CT = -1
                    S = S - 1
                    A = ""
                End If
                S = S + 1
            Loop While CT = 0
            If N = "1" Then
                pStr(I) = N
                TokenKinds(I) = 1
                I = I + 1
            End If
            If PP = 2 Then
                'check variable name is error free
                Call FindDbTagName(Mid(P, 2), ID)
                If ID = 0 Then
                    DecodeThenStatement = -2
                    ErrStr = P
                    GoTo Finished
                End If
            End If
            pStr(I) = P
            TokenKinds(I) = PP
            I = I + 1
        Loop While S <= n1
        'correct for significant minus sign not recognised
        For J = 1 To I
            A = pStr(J)
            If pStr(J) = "-" Then
                X = 0
                If J = 2 Then
                    If TokenKinds(J + 1) = 1 Then
                        A = pStr(J) & pStr(J + 1)
                        pStr(J) = pStr(J) & pStr(J + 1)
                        TokenKinds(J) = 1
                        X = -1
                    End If
                Else
                    ' After a closing bracket the minus is a subtraction, not a sign.
                    If TokenKinds(J - 1) = 3 And pStr(J - 1) <> ")" And TokenKinds(J + 1) = 1 Then
                        pStr(J) = pStr(J) & pStr(J + 1)
                        TokenKinds(J) = 1
                        X = -1
                    End If
                End If
                If X = -1 Then
                    ' Removes the merged number by shifting the following tokens left by one.
                    For K = J + 1 To I - 1
                        pStr(K) = pStr(K + 1)
                        TokenKinds(K) = TokenKinds(K + 1)
                    Next K
                    pStr(I) = ""
                    PP = 0
                End If
            End If
        Next J
        '
        'do operator maths according to precedence order
        J = 1
        Bcount = 0
        Bracketcount = 0
        Do
            A = ""
            V = 0
            If TokenKinds(J) = 1 Or TokenKinds(J) = 2 Then
                Stack(Count) = pStr(J)
                Count = Count + 1
            End If
            If TokenKinds(J) = 3 Then
                A = pStr(J)
                If P1 > 1 Then
                    If A = "#" And P1 > 1 Then
                        ThisOp = Lastop(P1 - 1)
                        If ThisOp = "#" Then
                            V = 4
                        ElseIf ThisOp = "+" OrElse ThisOp = "-" OrElse ThisOp = "*" OrElse ThisOp = "/" OrElse ThisOp = "%" OrElse ThisOp = "^" Then
                            V = 2
                        ElseIf ThisOp = "SIN" OrElse ThisOp = "COS" OrElse ThisOp = "TAN" OrElse ThisOp = "ATN" OrElse ThisOp = "ABS" OrElse ThisOp = "LOG" OrElse ThisOp = "SQR" OrElse ThisOp = "EXP" Then
                            V = 2
                        ElseIf ThisOp = "(" Then
                            V = 5
                        End If
                    End If
                    ' + and - pop any operator or function on top, and are pushed over # or "(".
                    If A = "+" Or A = "-" Then
                        ThisOp = Lastop(P1 - 1)
                        If ThisOp = "#" Then
                            V = 1
                        ElseIf ThisOp = "+" OrElse ThisOp = "-" OrElse ThisOp = "*" OrElse ThisOp = "/" OrElse ThisOp = "%" OrElse ThisOp = "^" Then
                            V = 2
                        ElseIf ThisOp = "SIN" OrElse ThisOp = "COS" OrElse ThisOp = "TAN" OrElse ThisOp = "ATN" OrElse ThisOp = "ABS" OrElse ThisOp = "LOG" OrElse ThisOp = "SQR" OrElse ThisOp = "EXP" Then
                            V = 2
                        ElseIf ThisOp = "(" Then
                            V = 1
                        End If
                    End If
                    ' * / % are pushed over #, + or -, and pop * / % ^ or a function.
                    If A = "*" Or A = "/" Or A = "%" Then
                        ThisOp = Lastop(P1 - 1)
                        If ThisOp = "#" OrElse ThisOp = "+" OrElse ThisOp = "-" Then
                            V = 1
                        ElseIf ThisOp = "*" OrElse ThisOp = "/" OrElse ThisOp = "%" OrElse ThisOp = "^" Then
                            V = 2
                        ElseIf ThisOp = "SIN" OrElse ThisOp = "COS" OrElse ThisOp = "TAN" OrElse ThisOp = "ATN" OrElse ThisOp = "ABS" OrElse ThisOp = "LOG" OrElse ThisOp = "SQR" OrElse ThisOp = "EXP" Then
                            V = 2
                        ElseIf ThisOp = "(" Then
                            V = 1
                        End If
                    End If
                    ' "(" , "^" and functions are always pushed without popping, so "2^3^2"
                    ' becomes "2,3,2,^,^" and evaluates as 2^9 = 512.
                    If A = "(" Or A = "^" Or CheckFn(A) Then V = 1
                    ' ")" pops until its "(" and discards it; a function left under it is popped
                    ' later by the next operator or the closing #.
                    If A = ")" Then
                        ThisOp = Lastop(P1 - 1)
                        If ThisOp = "#" Then
                            V = 5
                        ElseIf ThisOp = "+" OrElse ThisOp = "-" OrElse ThisOp = "*" OrElse ThisOp = "/" OrElse ThisOp = "%" OrElse ThisOp = "^" Then
                            V = 2
                        ElseIf ThisOp = "SIN" OrElse ThisOp = "COS" OrElse ThisOp = "TAN" OrElse ThisOp = "ATN" OrElse ThisOp = "ABS" OrElse ThisOp = "LOG" OrElse ThisOp = "SQR" OrElse ThisOp = "EXP" Then
                            V = 2
                        ElseIf ThisOp = "(" Then
                            V = 3
                        End If
                    End If
                Else 'first element is #
                    If A = "#" And P1 = 1 Then Lastop(1) = "#" : P1 = P1 + 1
                End If
            End If
            Select Case V
                Case 1
                    Lastop(P1) = A
                    P1 = P1 + 1
                Case 2
                    Stack(Count) = Lastop(P1 - 1)
                    P1 = P1 - 1
                    Count = Count + 1
                    J = J - 1
                Case 3
                    P1 = P1 - 1
                Case 4
                    Bcount = -1
                Case 5
                    Bracketcount = -1
            End Select
            J = J + 1
        Loop While J <= I And Bracketcount = 0 And Bcount = 0
        'exit with error if statements not decoded
        If Bracketcount = -1 Or Bcount = 0 Then
            DecodeThenStatement = -1
            GoTo Finished
        End If
        'here so all values ok so decode outputs
        Stack(Count) = ""
        ' ThenStr becomes the destination, then the postfix list, then an empty field:
        ' "@OUT=@T1*2+1" gives "@OUT,@T1,2,*,1,+,,". On this path the function's return value
        ' stays 0, the same as for an empty statement.
        ThenStr = VarName & ","
        If Bcount = -1 Then
            For I = 1 To Count
                ThenStr = ThenStr & Stack(I) & ","
            Next I
        End If
Finished:
    End Function
'
End Module
