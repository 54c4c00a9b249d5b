''' <summary>
''' Tests of the control-rule language. Rules are typed into the ControlsFrm setup form and checked
''' as the form pages, then run by driving mainFrm's once-a-second work, and single statements go
''' straight to the decode and solve functions. EnterRules builds four rules that two tests share.
''' Evaluate and Condition each pair a decoder with its solver. Each test calls StartMain first, so
''' tags, rules and switches begin from a fresh start.
''' </summary>
Public Class ControlTests

    ''' <summary>
    ''' Only fills the text boxes and check box of the page on screen; the caller then clicks Next,
    ''' Previous or Exit to move on.
    ''' </summary>
    Private Shared Sub EnterRule(ByVal Rules As ControlsFrm, ByVal IfText As String, ByVal ThenText As String, Optional ByVal ElseText As String = "", Optional ByVal OneShot As Boolean = False)
        Rules.txtIf.Text = IfText
        Rules.txtThen.Text = ThenText
        Rules.txtElse.Text = ElseText
        Rules.chkIf.Checked = OneShot
    End Sub

    ''' <summary>
    ''' Setup > Control Language: a counter, a rule with ELSE, a one-shot rule whose THEN has two
    ''' lines (LF-separated, as Mono's text box gives them, the second indented) and a rule writing
    ''' an output tag.
    ''' </summary>
    Private Shared Function EnterRules() As ControlsFrm
        ' Tag 10 gets a name so the fourth rule has an output register to write; DefineTag
        ' re-sorts the tag index so the decoder can find SETPOINT by name.
        DefineTag(10, "SETPOINT", HOLDREG, 100)
        Dim Rules As ControlsFrm = My.Forms.ControlsFrm
        Rules.Show()
        ' Empty means every rule was accepted without a message box.
        Assert.Empty(Answering(Sub()
                                   EnterRule(Rules, "", "@UNUSED1=@UNUSED1+1")
                                   Rules.cmdNext.PerformClick()
                                   EnterRule(Rules, "@UNUSED1>5", "@UNUSED2=@UNUSED1*2", "@UNUSED2=-1")
                                   Rules.cmdNext.PerformClick()
                                   EnterRule(Rules, "@UNUSED1>2", "@UNUSED3=@UNUSED3+10" & vbLf & "  @UNUSED4=@UNUSED4+1", OneShot:=True)
                                   Rules.cmdNext.PerformClick()
                                   EnterRule(Rules, "", "@SETPOINT=@UNUSED1")
                                   Rules.cmdPrevious.PerformClick()
                               End Sub))
        Return Rules
    End Function

    <Fact>
    Public Sub SetupKeepsTheRulesWhilePaging()
        StartMain()
        Dim Rules As ControlsFrm = EnterRules()
        Assert.Equal({"3", "@UNUSED1>2"}, {Rules.txtLineNo.Text, Rules.txtIf.Text})
        Assert.True(Rules.chkIf.Checked)
        Rules.cmdPrevious.PerformClick()
        Assert.Equal("@UNUSED2=-1", Rules.txtElse.Text)
        Rules.cmdExit.PerformClick()
        Assert.Equal({"@UNUSED1=@UNUSED1+1", "@UNUSED1>5", "@SETPOINT=@UNUSED1", ""}, {gControlArray(1).Thena, gControlArray(2).Ifa, gControlArray(4).Thena, gControlArray(5).Thena})
        ' The LF and the indent do not break rule 3: its parsed THEN holds both statements, split
        ' by "!".
        Assert.Equal(2, gControlArray(3).ParsedThen.Split("!"c).Count(Function(Statement) Statement <> ""))
        ' Five lines counted for four rules entered.
        Assert.Equal(5, gNum_Controls)
    End Sub

    <Fact>
    Public Sub EnabledRulesRunEachSecondAndQueueOutputWrites()
        Dim Main As mainFrm = StartMain()
        EnterRules().cmdExit.PerformClick()
        ' Tags 1 to 4 start at zero so the counts below are exact.
        For Tag As Integer = 1 To 4
            IOVRecord(Tag).Value = 0
        Next
        ' The handler is private, so Invoke calls it by name to switch the rules on.
        Invoke(Main, "cmdControl_Click")
        Seconds(Main, 3)
        ' Rules run in line order each second. At second 3, rule 1 has already made UNUSED1 3 when
        ' rule 3 tests >2, so the one-shot adds 10 and 1. Rule 2 is false (3 is not >5), so its
        ' ELSE gives -1.
        Assert.Equal({3.0F, -1, 10, 1}, Enumerable.Range(1, 4).Select(Function(Tag) IOVRecord(Tag).Value).ToArray())
        Seconds(Main, 3)
        ' At second 6, UNUSED1 is 6 and rule 2 is true (6*2 = 12). The one-shot stays at 10 and 1
        ' because its condition never went false.
        Assert.Equal({6.0F, 12, 10, 1}, Enumerable.Range(1, 4).Select(Function(Tag) IOVRecord(Tag).Value).ToArray())
        ' SETPOINT is a holding register, so the rule queues a write of 6 and raises gbOutput.
        Assert.True(IOVRecord(10).WriteValue)
        Assert.Equal(6.0F, IOVRecord(10).NewValue)
        Assert.True(gbOutput)
    End Sub

    <Fact>
    Public Sub MinMaxFollowsTheValuesPagesAndResets()
        Dim Main As mainFrm = StartMain()
        Dim View As MinMaxFrm = My.Forms.MinMaxFrm
        View.Show()
        IOVRecord(1).Value = 0
        ' Reset while tag 1 reads 0, so the minimum starts at 0 and stays below the 5, 9 and 2
        ' that follow.
        View.cmdReset.PerformClick()
        For Each Value As Single In {5, 9, 2}
            IOVRecord(1).Value = Value
            Seconds(Main, 1)
        Next
        ' The refresh timer's Tick is called directly to copy the tracked values into the text
        ' boxes.
        Invoke(View, "TimerRefresh_Tick")
        Assert.Equal({"2", "9", "0"}, {View.txtReading1.Text.Trim(), View.txtMax1.Text.Trim(), View.txtMin1.Text.Trim()})
        View.cmdNext.PerformClick()
        Invoke(View, "TimerRefresh_Tick")
        ' Page two starts at tag 17, so a page shows 16 tags.
        Assert.Equal("ANALOG VARIABLE 17", View.txtLabel1.Text)
        View.cmdPrevious.PerformClick()
        ' A reset on page one takes the current reading, 2, as both maximum and minimum.
        View.cmdReset.PerformClick()
        Invoke(View, "TimerRefresh_Tick")
        Assert.Equal({"2", "2", "2"}, {View.txtReading1.Text.Trim(), View.txtMax1.Text.Trim(), View.txtMin1.Text.Trim()})
    End Sub

    <Fact>
    Public Sub SetupRefusesUnknownTokensSyntaxErrorsAndDigitalValuesOtherThanZeroOrOne()
        StartMain()
        DefineTag(10, "PUMP", COIL, 1)
        Dim Rules As ControlsFrm = My.Forms.ControlsFrm
        Rules.Show()
        ' Returns the texts of the message boxes that Next raised for one rule.
        Dim Refused = Function(IfText As String, ThenText As String) Answering(Sub()
                                                                                   EnterRule(Rules, IfText, ThenText)
                                                                                   Rules.cmdNext.PerformClick()
                                                                               End Sub)
        Assert.Equal({"Unknown Token @NOPE in If Statement"}, Refused("@NOPE>1", "@UNUSED1=1"))
        Assert.Equal({"Syntax Error in If Statement"}, Refused("(@UNUSED1>1", "@UNUSED1=1"))
        Assert.Equal({"Syntax Error in Then Statement"}, Refused("", "@UNUSED1=(2"))
        ' PUMP is a coil, a digital tag, so only 0 or 1 may be assigned to it.
        Assert.Equal({"Syntax Error in Then Statement"}, Refused("", "@PUMP=2"))
        Assert.Equal("1", Rules.txtLineNo.Text)
        Assert.Equal("", gControlArray(1).Thena)
    End Sub

    ''' <summary>
    ''' Runs one THEN statement through the program's decoder and solver; returns the target tag's
    ''' value.
    ''' </summary>
    Private Shared Function Evaluate(ByVal Statement As String) As Single
        Dim Parsed As String = "", Unknown As String = ""
        ' The decoder returns 0 on success and the solver 1. Every statement tested targets
        ' UNUSED1, so tag 1 holds the result.
        Assert.Equal(0, DecodeThenStatement(Statement, Parsed, Unknown))
        Assert.Equal(1, SolveThenStatement(Parsed))
        Return IOVRecord(1).Value
    End Function

    Private Shared Function Condition(ByVal Statement As String) As Integer
        Dim Parsed As String = "", Unknown As String = ""
        DecodeIfStatement(Statement, Parsed, Unknown)
        ' 1 for true and 0 for false, as the assertions below use.
        Return SolveIfStatement(Parsed)
    End Function

    <Fact>
    Public Sub OperatorsFollowPrecedenceBracketsAndFunctions()
        StartMain()
        ' With UNUSED2 = 4: 2+4*3 = 14 and (2+4)*3 = 18.
        IOVRecord(2).Value = 4
        Assert.Equal(14.0F, Evaluate("@UNUSED1=2+@UNUSED2*3"))
        Assert.Equal(18.0F, Evaluate("@UNUSED1=(2+@UNUSED2)*3"))
        Assert.Equal(3.0F, Evaluate("@UNUSED1=(2+@UNUSED2)-3"))
        ' A unary minus inside brackets: 2*(-3)/2 = -3.
        Assert.Equal(-3.0F, Evaluate("@UNUSED1=2*(-3)/2"))
        Assert.Equal(1.0F, Evaluate("@UNUSED1=10%3"))
        ' Division by zero yields 0 rather than an error.
        Assert.Equal(0.0F, Evaluate("@UNUSED1=5/0"))
        Assert.Equal(2.0F, Evaluate("@UNUSED1=SQR(@UNUSED2)"))
        ' & is AND and | is OR: 4>3 and 4<5 gives 1, but 4>4 makes the AND 0 while the OR stays 1.
        Assert.Equal(1, Condition("@UNUSED2>3&@UNUSED2<5"))
        Assert.Equal(0, Condition("@UNUSED2>4&@UNUSED2<5"))
        Assert.Equal(1, Condition("@UNUSED2>4|@UNUSED2<5"))
        Dim Parsed As String = "", Unknown As String = ""
        ' An unbalanced bracket is refused by the decoder with -1.
        Assert.Equal(-1, DecodeIfStatement("(@UNUSED2>4", Parsed, Unknown))
        ' An unknown tag is an error at run time, not a zero.
        Assert.Equal(-2, SolveIfStatement("@NOPE,0,=,,"))
    End Sub

End Class
