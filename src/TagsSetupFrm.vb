''' <summary>
''' Edits the shared tag table one record at a time, showing the slot held in the shared index APtr,
''' with scaling and bit settings kept in the parallel arrays IOVRecord and IOVRecorda. LoadTag
''' copies a record into the controls and SaveTag checks the controls and writes them back. Next and
''' Previous call SaveTag first and move only when it returns 0. Renaming a tag rewrites the screen
''' records and the control statement text that use it. Deleting a tag moves the later records up
''' one slot and renumbers screen, trend and alarm references to match. CSV import and export share
''' one column order, and closing the form runs CheckTags and SaveTag before LoadAndSortDbIndex.
''' </summary>
Public Class TagsSetupFrm

    ''' <summary>
    ''' Only closes the form; the checks and the save run in TagsSetupFrm_FormClosed, which closing
    ''' raises.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills in default scaling when the type changes, chosen by the first two letters of the item
    ''' text, upper-cased. "Analog Variable" gives "AN", "Coil" gives "CO" and "Digital Variable"
    ''' gives "DI". Holding, Input and Status items give "HO", "IN" and "ST", which match no test,
    ''' so the boxes keep what they hold.
    ''' </summary>
    Private Sub cboIOType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIOType.SelectedIndexChanged

        Dim AnOrDig As String

        ' Mid$ returns fewer than two characters for short text, and an empty combo gives "",
        ' which matches nothing.
        AnOrDig = UCase$(Mid$(cboIOType.Text, 1, 2))

        If AnOrDig = "AN" Then
            ' Reloads the stored values of record APtr, so anything typed into these four boxes
            ' since the last save is replaced; the units box is left alone.
            txtRawVal1.Text = IOVRecord(APtr).RawValue1
            txtRawVal2.Text = IOVRecord(APtr).RawValue2
            txtEngVal1.Text = IOVRecord(APtr).EngValue1
            txtEngVal2.Text = IOVRecord(APtr).EngValue2
        End If

        If AnOrDig = "A0" Then
            txtRawVal1.Text = "0"
            txtRawVal2.Text = "5"
            txtEngVal1.Text = IOVRecord(APtr).EngValue1
            txtEngVal2.Text = IOVRecord(APtr).EngValue2
        End If

        ' A coil maps raw 0..1 onto 0..1 and gets "Counts" as its units.
        If AnOrDig = "CO" Then
            txtRawVal1.Text = "0"
            txtRawVal2.Text = "1"
            txtEngVal1.Text = "0"
            txtEngVal2.Text = "1"
            txtScaleUnits.Text = "Counts"
        End If

        ' Same 0..1 mapping as a coil, but the units are cleared.
        If AnOrDig = "DI" Then
            txtRawVal1.Text = "0"
            txtRawVal2.Text = "1"
            txtEngVal1.Text = "0"
            txtEngVal2.Text = "1"
            txtScaleUnits.Text = ""
        End If

        ' For digital tags SaveTag stores these two boxes as the DigValue text labels, so they can
        ' hold words like OFF and ON rather than numbers.
        If AnOrDig = "D " Or AnOrDig = "IO" Then
            txtRawVal1.Text = "0"
            txtRawVal2.Text = "1"
            txtEngVal1.Text = "OFF"
            txtEngVal2.Text = "ON"
            txtScaleUnits.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Jumps to the tag picked from the list that LoadSearch builds as "NAME - label". Record APtr
    ''' is not passed through SaveTag before the jump, so edits typed into it stay unsaved.
    ''' </summary>
    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged

        Dim SearchText As String
        Dim i, tagno As Integer
        SearchText = ""

        ' The name is taken as everything before the first hyphen, trimmed. For "PUMP1 - Main
        ' pump", InStr gives 7 and Mid$ gives "PUMP1 ", which trims to "PUMP1". Text without a
        ' hyphen leaves SearchText empty, so the handler returns.
        i = InStr(1, cboSearch.Text, "-", CompareMethod.Text)
        If i > 0 Then
            SearchText = Mid$(cboSearch.Text, 1, i - 1)
            SearchText = Trim$(SearchText)
        End If

        If SearchText = "" Then Exit Sub

        SearchText = UCase$(SearchText)
        ' Linear scan over every slot. When no name matches, the For ends with tagno at NUM_IOV +
        ' 1, which the next line sends to NotFound.
        For tagno = 1 To NUM_IOV
            If SearchText = IOVRecord(tagno).TagName Then Exit For
        Next tagno
        If tagno > NUM_IOV Then GoTo NotFound
        If SearchText <> IOVRecord(tagno).TagName Then GoTo NotFound
        APtr = tagno
        LoadTag()
        Exit Sub

NotFound:
        MsgBox("Cannot Find TagName " & SearchText)

    End Sub

    ''' <summary>
    ''' Prompts for a tag name and shows that record. InputBox returns "" for Cancel as well as for
    ''' an empty entry, and both end the Sub.
    ''' </summary>
    Private Sub CmdFind_Click()

        Dim TagNo As Integer
        Dim TempStr As String

        TempStr = InputBox("Enter Tag Name")
        If TempStr = "" Then Exit Sub
        ' Names are upper-cased when SaveTag and the import store them, so the entry is
        ' upper-cased before the exact comparison.
        TempStr = UCase$(TempStr)

        For TagNo = 1 To NUM_IOV
            If TempStr = IOVRecord(TagNo).TagName Then Exit For
        Next TagNo

        If TagNo > NUM_IOV Then GoTo NotFound
        If TempStr <> IOVRecord(TagNo).TagName Then GoTo NotFound
        APtr = TagNo
        LoadTag()
        Exit Sub

NotFound:
        MsgBox("Cannot Find TagName " & TempStr)
    End Sub

    ''' <summary>
    ''' Walks slots 1 to 1024 and, for each record whose name is not blank, builds its details as
    ''' text in TempStr and ScaleStr, resetting TempStr between parts.
    ''' </summary>
    Private Sub CmdPrint_Click()

        Dim AddRec As Integer
        Dim IOName As String = ""
        Dim ScaleStr As String
        Dim TempStr As String

        For AddRec = 1 To 1024
            If IOVRecord(AddRec).TagName <> "" Then
                TempStr = ""
                TempStr = "********** Record " & AddRec & " **********"

                TempStr = ""
                TempStr = TempStr & "TagName=" & IOVRecord(AddRec).TagName
                TempStr = TempStr & "  Label=" & IOVRecord(AddRec).label

                TempStr = ""
                ' AnOrDig 0 is shown as Analog and 1 as Digital, and IOType 0, 1 and 2 as Input,
                ' Output and Variable. Any other value leaves IOName as the previous test or
                ' record set it.
                If IOVRecord(AddRec).AnOrDig = 0 Then IOName = "Analog "
                If IOVRecord(AddRec).AnOrDig = 1 Then IOName = "Digital"
                TempStr = TempStr & IOName
                If IOVRecord(AddRec).IOType = 0 Then IOName = " Input "
                If IOVRecord(AddRec).IOType = 1 Then IOName = " Output"
                If IOVRecord(AddRec).IOType = 2 Then IOName = " Variable"
                TempStr = TempStr & IOName

                TempStr = TempStr & "  Address=" & IOVRecord(AddRec).ModbusAddr
                TempStr = TempStr & "  I/O Number=" & IOVRecord(AddRec).IONo

                ' Analog records show the numeric EngValue fields and their units, while digital
                ' records show the DigValue text labels and no units.
                If IOVRecord(AddRec).AnOrDig = 0 Then
                    TempStr = ""
                    TempStr = TempStr & "RawValue1=" & IOVRecord(AddRec).RawValue1
                    TempStr = TempStr & "  EngValue1=" & IOVRecord(AddRec).EngValue1
                    TempStr = TempStr & "  RawValue2=" & IOVRecord(AddRec).RawValue2
                    TempStr = TempStr & "  EngValue2=" & IOVRecord(AddRec).EngValue2
                    ScaleStr = "Units=" & IOVRecord(AddRec).Units

                Else
                    TempStr = ""

                    TempStr = TempStr & "RawValue1=" & IOVRecord(AddRec).RawValue1
                    TempStr = TempStr & "  EngValue1=" & IOVRecord(AddRec).DigValue1
                    TempStr = TempStr & "  RawValue2=" & IOVRecord(AddRec).RawValue2
                    TempStr = TempStr & "  EngValue2=" & IOVRecord(AddRec).DigValue2
                    ScaleStr = ""

                End If

                TempStr = ""

                If IOVRecord(AddRec).LOGDATA = 0 Then
                    IOName = "No"
                Else
                    IOName = "Yes"
                End If
                TempStr = ScaleStr & "  Log=" & IOName
                TempStr = "  "

            End If

        Next AddRec

    End Sub

    ''' <summary>
    ''' Rebuilds the search list from every slot in slot order as "TAGNAME - label", the form
    ''' cboSearch_SelectedIndexChanged splits on the first hyphen. Callers run it after names or
    ''' labels may have changed.
    ''' </summary>
    Private Sub LoadSearch()

        Dim loadno As Integer
        Dim TempStr As String

        cboSearch.Items.Clear()
        For loadno = 1 To NUM_IOV
            TempStr = IOVRecord(loadno).TagName & " - " & IOVRecord(loadno).label
            cboSearch.Items.Add(TempStr)
        Next

    End Sub


    ''' <summary>
    ''' Copies record APtr and its IOVRecorda bit settings into the controls. Numeric fields reach
    ''' the Text properties through implicit conversion to String.
    ''' </summary>
    Private Sub LoadTag()

        txtTagNum.Text = APtr
        txtTagDescr.Text = IOVRecord(APtr).label
        txtTagName.Text = IOVRecord(APtr).TagName
        cboModbusAddr.Text = IOVRecord(APtr).ModbusAddr
        ' The scaling boxes are filled after this line, so they show the record's own values even
        ' when selecting the type runs cboIOType_SelectedIndexChanged, which writes defaults into
        ' the same boxes.
        cboIOType.Text = IOVRecord(APtr).IOName
        txtIOAddress.Text = IOVRecord(APtr).IONo

        ' Analog tags show numeric engineering values and units. Digital tags show their DigValue
        ' labels, such as OFF and ON, with the units blank.
        If IOVRecord(APtr).AnOrDig = ANALOG Then
            txtRawVal1.Text = IOVRecord(APtr).RawValue1
            txtEngVal1.Text = IOVRecord(APtr).EngValue1
            txtRawVal2.Text = IOVRecord(APtr).RawValue2
            txtEngVal2.Text = IOVRecord(APtr).EngValue2
            txtScaleUnits.Text = IOVRecord(APtr).Units
        Else
            txtRawVal1.Text = IOVRecord(APtr).RawValue1
            txtEngVal1.Text = IOVRecord(APtr).DigValue1
            txtRawVal2.Text = IOVRecord(APtr).RawValue2
            txtEngVal2.Text = IOVRecord(APtr).DigValue2
            txtScaleUnits.Text = ""
        End If

        ' LOGDATA is numeric, and any non-zero value ticks the box.
        If IOVRecord(APtr).LOGDATA Then
            chkLog.Checked = True
        Else
            chkLog.Checked = False
        End If

        ' IOVRecorda is indexed by the same slot number as IOVRecord, which is why cmdDelete moves
        ' both arrays together.
        If IOVRecorda(APtr).ExtractBits Then
            chkExtractBits.Checked = True
        Else
            chkExtractBits.Checked = False
        End If
        txtStartBit.Text = IOVRecorda(APtr).StartBit
        txtLastBit.Text = IOVRecorda(APtr).EndBit

    End Sub

    ''' <summary>
    ''' Returns 1 after showing a message for the first problem found and 0 when every slot has a
    ''' non-blank name that no other slot shares. It looks only at stored records, not at the
    ''' controls.
    ''' </summary>
    Private Function CheckTags() As Integer

        Dim i, j As Integer

        For i = 1 To NUM_IOV

            If IOVRecord(i).TagName = "" Then
                MsgBox("Tag Number " & i & " cannot have a blank name. If not used name it as a variable", , "ERROR")
                CheckTags = 1
                Exit Function
            End If
        Next

        ' Compares every pair once, n(n-1)/2 comparisons; with 4 tags that is 6 pairs. The
        ' reported pair is the first in order of lower slot number. The comparison is exact, which
        ' works because stored names are upper-case.
        For i = 1 To NUM_IOV - 1
            For j = i + 1 To NUM_IOV
                If IOVRecord(i).TagName = IOVRecord(j).TagName Then
                    MsgBox("Duplicate Tag Names. See Tag Numbers " & i & " and " & j & ".", , "ERROR")
                    CheckTags = 1
                    Exit Function
                End If
            Next j
        Next i

        CheckTags = 0

    End Function

    ''' <summary>
    ''' Checks the controls and writes them into record APtr, but only when some field differs from
    ''' what is stored. Returns 0 when saved or unchanged, 1 for a name or address error, 2 when the
    ''' raw or engineering values are equal, and 3 when AddToDb fails. Callers move on or close only
    ''' on 0.
    ''' </summary>
    Private Function SaveTag() As Integer

        Dim i As Integer
        Dim AnOrDig, IOType, retcode As Integer
        Dim TextVal, oldTag, newTag, ctrlif, ctrlelse As String
        Dim CTemp, ModbusAddr As Integer
        Dim Temp1 As Object
        Dim TmpLong, WordAddr, BitNo As Long
        Dim MTemp2, SearchPos As Integer
        Dim IOName, TextChar As String

        SaveTag = 0

        ' Val reads leading digits and gives 0 for blank or non-numeric text, so "12abc" becomes
        ' 12 and a blank combo becomes 0, the value variables need.
        TextVal = UCase$(Trim$(cboModbusAddr.Text))
        ModbusAddr = Val(TextVal)

        ' Only an empty box is caught here. Otherwise the name is trimmed and upper-cased, then
        ' each character is tested in turn.
        If txtTagName.Text = "" Then
            MsgBox("Tag Name cannot be blank. If not used name it as a variable", , "ERROR")
            SaveTag = 1
            Exit Function
        Else
            ' CHECK TAGNAME ALPHANUMERIC ONLY
            TextVal = txtTagName.Text
            TextVal = UCase$(Trim$(TextVal))
            i = Len(TextVal)
            ' MTemp2 starts at 1 and any failing test clears it, so one bad character rejects the
            ' name. "PUMP_2" passes, while "2PUMP" fails because a digit is only allowed after the
            ' first character.
            MTemp2 = 1
            For CTemp = 1 To i
                TextChar = Mid(TextVal, CTemp, 1)
                ' CHECK ALL CHARACTERS FOR FROM NUMBER 0 TO LETTER A
                If TextChar > "9" And TextChar < "A" Then MTemp2 = 0
                ' CHECK ALL CHARACTERS FOR FROM LETTER Z TO UNDERSCORE
                If TextChar > "Z" And TextChar <> "_" Then MTemp2 = 0
                ' CHECK FIRST CHARACTER IS A LETTER
                If TextChar >= "0" And TextChar <= "9" Then
                    If CTemp = 1 Then
                        MTemp2 = 0
                    End If
                End If
                ' CHECK ALL CHARACTERS FOR LESS THAN NUMBER 0
                If TextChar < "0" Then MTemp2 = 0
            Next CTemp

            If MTemp2 = 0 Then
                MsgBox("Tag must only contain characters A-Z, 0-9 and _", , "ERROR")
                SaveTag = 1
                Exit Function
            End If

        End If
        ' The type is chosen by the first three letters of the combo text: Ana, Dig, Inp, Hol, Coi
        ' or Sta. Text matching none of them leaves AnOrDig, IOType and TmpLong at 0 and skips
        ' every address check.
        IOName = cboIOType.Text
        TextVal = Mid$(IOName, 1, 3)
        ' Variables are not read from a device, so both the Modbus address and the I/O address
        ' must be 0.
        If TextVal = "Ana" Then
            AnOrDig = ANALOG
            IOType = DAQVARIABLE
            ' Val gives 0 for a blank or non-numeric I/O address, here and in each branch below,
            ' which the address checks refuse for inputs and outputs.
            TmpLong = Val(txtIOAddress.Text)
            If ModbusAddr <> 0 Then
                MsgBox("Modbus Address Must be 0 for a variable", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
            If TmpLong <> 0 Then
                MsgBox("I/O Address Must be 0 for a variable", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
        End If
        If TextVal = "Dig" Then
            AnOrDig = DIGITAL
            IOType = DAQVARIABLE
            TmpLong = Val(txtIOAddress.Text)
            If ModbusAddr <> 0 Then
                MsgBox("Modbus Address Must be 0 for a variable", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
            If TmpLong <> 0 Then
                MsgBox("I/O Address Must be 0 for a variable", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
        End If
        If TextVal = "Inp" Then
            AnOrDig = ANALOG
            ' The exact item text picks the register format. "Input Register(Bit)" matches none of
            ' these lines and is handled below, after the Modbus address check.
            If cboIOType.Text = "Input Register(Integer)" Then IOType = INPUTREG
            If cboIOType.Text = "Input Register(Sign Integer)" Then IOType = INPUTREG_SIGN

            If cboIOType.Text = "Input Register(Long)" Then IOType = INPUTREG_LONG
            If cboIOType.Text = "Input Register(Reverse Long)" Then IOType = INPUTREG_REV_LONG

            If cboIOType.Text = "Input Register(Float Pt)" Then IOType = INPUTREG_FP
            If cboIOType.Text = "Input Register(Reverse Float Pt)" Then IOType = INPUTREG_REV_FP

            TmpLong = Val(txtIOAddress.Text)
            ' Input and output tags need a device address from 1 to MAX_RTUS; 0 is kept for
            ' variables.
            If ModbusAddr <= 0 Or ModbusAddr > MAX_RTUS Then
                MsgBox("Modbus Address must be between 1 and 243 for an input and output", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
            If cboIOType.Text = "Input Register(Bit)" Then
                ' Entered as word * 100 + bit, as for Holding Register(Bit).
                IOType = INPUTREG_BIT
                AnOrDig = DIGITAL
                ' Integer division splits off the last two digits. 4012 gives WordAddr 4012 \ 100
                ' = 40 and BitNo 4012 - 4000 = 12, so word 40, bit 12. 4016 is refused because bit
                ' 16 is above 15, and 99 is refused because it gives word 0.
                WordAddr = TmpLong \ 100
                BitNo = TmpLong - (WordAddr * 100)
                If WordAddr < 1 Or WordAddr > 65535 Or BitNo < 0 Or BitNo > 15 Then
                    MsgBox("I/O Address must be xxxxxyy where xxxxx is between 1 and 65535 and bit yy between 0 and 15", , "ERROR")
                    SaveTag = 1
                    Exit Function
                End If
            ElseIf TmpLong < 1 Or TmpLong > 65535 Then
                MsgBox("I/O Address must be between 1 and 65535", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
        End If
        ' Holding registers split in two: the Bit item is a digital tag using the same word * 100
        ' + bit address, and every other holding format is analog with a plain register address.
        If TextVal = "Hol" Then
            TmpLong = Val(txtIOAddress.Text)
            If cboIOType.Text = "Holding Register(Bit)" Then
                IOType = HOLDREG_BIT
                AnOrDig = DIGITAL
                If ModbusAddr <= 0 Or ModbusAddr > MAX_RTUS Then
                    MsgBox("Modbus Address must be between 1 and 243 for an input and output", , "ERROR")
                    SaveTag = 1
                    Exit Function
                End If
                WordAddr = TmpLong \ 100
                BitNo = TmpLong - (WordAddr * 100)
                If WordAddr < 1 Or WordAddr > 65535 Or BitNo < 0 Or BitNo > 15 Then
                    MsgBox("I/O Address must be xxxxxyy where xxxxx is between 1 and 65535 and bit yy between 0 and 15", , "ERROR")
                    SaveTag = 1
                    Exit Function
                End If
            Else
                ' As with input registers, the exact item text picks the format constant.
                AnOrDig = ANALOG
                If cboIOType.Text = "Holding Register(Integer)" Then IOType = HOLDREG
                If cboIOType.Text = "Holding Register(Sign Integer)" Then IOType = HOLDREG_SIGN

                If cboIOType.Text = "Holding Register(Long)" Then IOType = HOLDREG_LONG
                If cboIOType.Text = "Holding Register(Reverse Long)" Then IOType = HOLDREG_REV_LONG

                If cboIOType.Text = "Holding Register(Float Pt)" Then IOType = HOLDREG_FP
                If cboIOType.Text = "Holding Register(Reverse Float Pt)" Then IOType = HOLDREG_REV_FP

                If ModbusAddr <= 0 Or ModbusAddr > MAX_RTUS Then
                    MsgBox("Modbus Address must be between 1 and 243 for an input and output", , "ERROR")
                    SaveTag = 1
                    Exit Function
                End If
                If TmpLong < 1 Or TmpLong > 65535 Then
                    MsgBox("I/O Address must be between 1 and 65535", , "ERROR")
                    SaveTag = 1
                    Exit Function
                End If
            End If
        End If
        ' Coils and status inputs are digital and need both a device address and an address from 1
        ' to 65535.
        If TextVal = "Coi" Then
            AnOrDig = DIGITAL
            IOType = COIL
            TmpLong = Val(txtIOAddress.Text)
            If ModbusAddr <= 0 Or ModbusAddr > MAX_RTUS Then
                MsgBox("Modbus Address must be between 1 and 243 for an input and output", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
            If TmpLong < 1 Or TmpLong > 65535 Then
                MsgBox("I/O Address must be between 1 and 65535", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
        End If
        If TextVal = "Sta" Then
            AnOrDig = DIGITAL
            IOType = INPSTATUS
            TmpLong = Val(txtIOAddress.Text)
            If ModbusAddr <= 0 Or ModbusAddr > MAX_RTUS Then
                MsgBox("Modbus Address must be between 1 and 243 for an input and output", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
            If TmpLong < 1 Or TmpLong > 65535 Then
                MsgBox("I/O Address must be between 1 and 65535", , "ERROR")
                SaveTag = 1
                Exit Function
            End If
        End If

        ' Compared as text, before any conversion. Equal raw values would make Temp1 zero in the
        ' slope worked out below, and equal engineering values would give a slope of zero.
        If txtRawVal1.Text = txtRawVal2.Text Then

            MsgBox("Error RawValue1 cannot equal RawValue2")
            SaveTag = 2
            Exit Function

        ElseIf txtEngVal1.Text = txtEngVal2.Text Then

            MsgBox("Error EngValue1 cannot equal EngValue2")
            SaveTag = 2
            Exit Function

        End If

        If SaveTag = 0 Then

            ' retcode becomes -1 when any field on screen differs from the stored record. If none
            ' differs, nothing below runs, AddToDb is not called, and the function returns 0.
            retcode = 0

            If IOVRecord(APtr).label <> UCase$(txtTagDescr.Text) Then retcode = -1
            If IOVRecord(APtr).TagName <> UCase$(txtTagName.Text) Then retcode = -1
            If IOVRecord(APtr).ModbusAddr <> ModbusAddr Then retcode = -1
            If IOVRecord(APtr).IOName <> IOName Then retcode = -1
            If IOVRecord(APtr).IOType <> IOType Then retcode = -1
            If IOVRecord(APtr).AnOrDig <> AnOrDig Then retcode = -1
            If IOVRecord(APtr).IONo <> TmpLong Then retcode = -1
            If AnOrDig = ANALOG Then
                ' CDbl and CShort raise an exception for a box that holds no number, such as a
                ' blank one, and nothing in SaveTag handles it.
                If IOVRecord(APtr).RawValue1 <> CDbl(txtRawVal1.Text) Then retcode = -1
                If IOVRecord(APtr).EngValue1 <> CDbl(txtEngVal1.Text) Then retcode = -1
                If IOVRecord(APtr).RawValue2 <> CDbl(txtRawVal2.Text) Then retcode = -1
                If IOVRecord(APtr).EngValue2 <> CDbl(txtEngVal2.Text) Then retcode = -1
                If IOVRecorda(APtr).ExtractBits <> chkExtractBits.Checked Then retcode = -1
                If IOVRecorda(APtr).StartBit <> CShort(txtStartBit.Text) Then retcode = -1
                If IOVRecorda(APtr).EndBit <> CShort(txtLastBit.Text) Then retcode = -1
            Else
                ' Digital tags always store raw values 0 and 1, so a stored record holding
                ' anything else counts as changed.
                If IOVRecord(APtr).RawValue1 <> 0 Then retcode = -1
                If IOVRecord(APtr).DigValue1 <> txtEngVal1.Text Then retcode = -1
                If IOVRecord(APtr).RawValue2 <> 1 Then retcode = -1
                If IOVRecord(APtr).DigValue2 <> txtEngVal2.Text Then retcode = -1
            End If
            If IOVRecord(APtr).Units <> txtScaleUnits.Text Then retcode = -1
            ' CheckState is 0 when unchecked and 1 when checked, so it compares directly with a
            ' LOGDATA of 0 or 1.
            If IOVRecord(APtr).LOGDATA <> chkLog.CheckState Then retcode = -1

            If retcode = -1 Then

                ' AddToDb gets the new upper-cased name and the slot before the record itself is
                ' changed. A non-zero result returns 3 and leaves the record as it was.
                retcode = AddToDb(UCase$(txtTagName.Text), APtr)
                If retcode <> 0 Then
                    SaveTag = 3
                    Exit Function
                End If

                ' The old name is captured here because the record is only overwritten further
                ' down. The screen and control updates must run first, while
                ' IOVRecord(APtr).TagName still holds it.
                If IOVRecord(APtr).TagName <> UCase$(txtTagName.Text) Then
                    oldTag = IOVRecord(APtr).TagName
                    newTag = UCase$(txtTagName.Text)

                    ' ***EDIT SCREENS IF TAG CHANGED****
                    retcode = 0
                    ' Each of the 34 fields per screen that names the old tag gets the new name.
                    ' retcode is reset after each screen so that one warning is shown per changed
                    ' screen.
                    For i = 1 To NUM_SCREENS
                        For CTemp = 1 To 34
                            If ScreenRecord(i, CTemp).TagName = IOVRecord(APtr).TagName Then
                                ScreenRecord(i, CTemp).TagName = newTag
                                retcode = -1
                            End If
                        Next CTemp
                        If retcode = -1 Then
                            MsgBox("Warning - Screen Record  " & i & "  has been updated")
                            retcode = 0
                        End If
                    Next i

                    ' EDIT CONTROL STATMENTS IF TAG CHANGED

                    For i = 1 To NUM_CONTROLS

                        ' Each of the If, Then and Else texts is searched case-insensitively and
                        ' every occurrence is replaced, including any that sit inside a longer
                        ' word.
                        retcode = 0
                        SearchPos = 1
                        Do
                            MTemp2 = InStr(SearchPos, gControlArray(i).Ifa, oldTag, CompareMethod.Text)
                            If MTemp2 > 0 Then
                                ' InStr is 1-based while Substring is 0-based, so Substring(0,
                                ' MTemp2 - 1) gives the text before the match. For "TANK1>5" with
                                ' oldTag "TANK1" and newTag "PUMP_7", the match is at 1, the
                                ' prefix is "" and the remainder is Mid$ from 6, ">5". The result
                                ' is "PUMP_7>5".
                                ctrlif = gControlArray(i).Ifa.Substring(0, MTemp2 - 1)
                                ctrlelse = Mid$(gControlArray(i).Ifa, MTemp2 + Len(IOVRecord(APtr).TagName))
                                gControlArray(i).Ifa = ctrlif & newTag & ctrlelse
                                ' The search resumes after the inserted name. In the example it
                                ' restarts at 1 + 6 = 7, so a new name that contains the old one
                                ' is not matched again.
                                SearchPos = MTemp2 + Len(newTag)
                                retcode = -1
                            End If
                        Loop While MTemp2 > 0

                        SearchPos = 1
                        Do
                            MTemp2 = InStr(SearchPos, gControlArray(i).Thena, oldTag, CompareMethod.Text)
                            If MTemp2 > 0 Then
                                ctrlif = gControlArray(i).Thena.Substring(0, MTemp2 - 1)
                                ctrlelse = Mid$(gControlArray(i).Thena, MTemp2 + Len(IOVRecord(APtr).TagName))
                                gControlArray(i).Thena = ctrlif & newTag & ctrlelse
                                SearchPos = MTemp2 + Len(newTag)
                                retcode = -1
                            End If
                        Loop While MTemp2 > 0

                        SearchPos = 1
                        Do
                            MTemp2 = InStr(SearchPos, gControlArray(i).Elsea, oldTag, CompareMethod.Text)
                            If MTemp2 > 0 Then
                                ctrlif = gControlArray(i).Elsea.Substring(0, MTemp2 - 1)
                                ctrlelse = Mid$(gControlArray(i).Elsea, MTemp2 + Len(IOVRecord(APtr).TagName))
                                gControlArray(i).Elsea = ctrlif & newTag & ctrlelse
                                SearchPos = MTemp2 + Len(newTag)
                                retcode = -1
                            End If
                        Loop While MTemp2 > 0

                        If retcode = -1 Then MsgBox("Warning Control Statement " & i & " Has been Updated")

                    Next i

                End If

                ' Label and name are stored upper-cased, the form the searches and CheckTags
                ' compare against.
                IOVRecord(APtr).label = UCase$(txtTagDescr.Text)
                IOVRecord(APtr).TagName = UCase$(txtTagName.Text)
                IOVRecord(APtr).IOName = IOName
                IOVRecord(APtr).AnOrDig = AnOrDig
                IOVRecord(APtr).IOType = IOType
                IOVRecord(APtr).ModbusAddr = ModbusAddr
                IOVRecord(APtr).IONo = TmpLong

                ' Bit extraction settings are written only for analog tags, and digital tags get
                ' the fixed raw range 0..1.
                If AnOrDig = ANALOG Then
                    IOVRecorda(APtr).ExtractBits = chkExtractBits.CheckState
                    IOVRecorda(APtr).StartBit = CShort(txtStartBit.Text)
                    IOVRecorda(APtr).EndBit = CShort(txtLastBit.Text)
                    ' CLng rounds a fractional raw value to a whole number, so 2.7 is stored as 3.
                    IOVRecord(APtr).RawValue1 = CLng(txtRawVal1.Text)
                    IOVRecord(APtr).EngValue1 = CSng(txtEngVal1.Text)
                    IOVRecord(APtr).RawValue2 = CLng(txtRawVal2.Text)
                    IOVRecord(APtr).EngValue2 = CSng(txtEngVal2.Text)
                Else
                    IOVRecord(APtr).RawValue1 = 0
                    IOVRecord(APtr).DigValue1 = txtEngVal1.Text
                    IOVRecord(APtr).RawValue2 = 1
                    IOVRecord(APtr).DigValue2 = txtEngVal2.Text
                End If

                ' Derives the straight line eng = m * raw + c through (RawValue1, EngValue1) and
                ' (RawValue2, EngValue2). Raw 0..4000 onto eng 0..100 gives m = 100 / 4000 = 0.025
                ' and c = 0. Raw 800..4000 onto eng 0..100 gives m = 100 / 3200 = 0.03125 and c =
                ' 0 - 0.03125 * 800 = -25.
                IOVRecord(APtr).m = IOVRecord(APtr).EngValue2 - IOVRecord(APtr).EngValue1
                Temp1 = IOVRecord(APtr).RawValue2 - IOVRecord(APtr).RawValue1
                IOVRecord(APtr).m = IOVRecord(APtr).m / Temp1
                IOVRecord(APtr).c = IOVRecord(APtr).EngValue1 - (IOVRecord(APtr).m * IOVRecord(APtr).RawValue1)

                IOVRecord(APtr).Units = txtScaleUnits.Text
                IOVRecord(APtr).LOGDATA = chkLog.CheckState

            End If

        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Deletes the tag in slot APtr after confirmation. If any control statement still mentions the
    ''' tag, it stops before changing anything. Otherwise it clears or renumbers screen, trend and
    ''' alarm references, closes the gap in the tag arrays, and refills the last slot with a
    ''' placeholder variable.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Dim rc, i, tagno, SearchCtr, tmpScrNo, tmpFldNo As Integer
        Dim answer As Object
        Dim deleteTag As String
        Dim tmpGain As Single

        ' MsgBox returns the button pressed; any answer other than Yes leaves everything
        ' unchanged.
        answer = MsgBox("Do You Wish to Delete this Tag", MsgBoxStyle.YesNo, "ERROR")
        If answer <> vbYes Then Exit Sub

        deleteTag = IOVRecord(APtr).TagName

        ' ***CHECK CONTROL STATMENTS FOR RUNNING TAG***

        For tagno = 1 To NUM_CONTROLS
            rc = 0
            ' The name is looked for case-insensitively anywhere in the If, Then and Else texts.
            ' The first statement found ends the Sub before any screen, trend, alarm or tag data
            ' has been touched.
            SearchCtr = InStr(1, gControlArray(tagno).Ifa, deleteTag, CompareMethod.Text)
            If SearchCtr > 0 Then rc = -1
            SearchCtr = InStr(1, gControlArray(tagno).Thena, deleteTag, CompareMethod.Text)
            If SearchCtr > 0 Then rc = -1
            SearchCtr = InStr(1, gControlArray(tagno).Elsea, deleteTag, CompareMethod.Text)
            If SearchCtr > 0 Then rc = -1
            If rc = -1 Then
                MsgBox("Warning Control Statement line " & tagno & " uses this tag. Please Edit This Line First")
                Exit Sub
            End If
        Next tagno

        ' ***DELETE TAG FROM ALL SCREENS****

        rc = 0

        ' Screens refer to tags by name and number, trends and alarms by tag number. The numbers
        ' of later tags go down one, as the tags move up one slot below.
        For tmpScrNo = 1 To NUM_SCREENS
            For tmpFldNo = 1 To 34
                ' Fields are matched by name for clearing but renumbered by number. Deleting slot
                ' 5 turns a field with TagNumber 9 into 8, where that tag lands after the shift.
                If ScreenRecord(tmpScrNo, tmpFldNo).TagName = deleteTag Then
                    ScreenRecord(tmpScrNo, tmpFldNo).TagName = ""
                    ScreenRecord(tmpScrNo, tmpFldNo).TagNumber = 0
                ElseIf ScreenRecord(tmpScrNo, tmpFldNo).TagNumber > APtr And ScreenRecord(tmpScrNo, tmpFldNo).TagNumber <= NUM_IOV Then
                    ScreenRecord(tmpScrNo, tmpFldNo).TagNumber -= 1
                End If
            Next tmpFldNo
        Next tmpScrNo

        ' ***DELETE TAG FROM TRENDS***
        For tmpScrNo = 1 To NUM_TRENDS
            For tmpFldNo = 1 To 4
                ' Each trend holds up to four tag numbers. The deleted tag's number becomes 0, and
                ' higher numbers up to NUM_IOV go down one, as for screens.
                If gTrendInfo(tmpScrNo, tmpFldNo) = APtr Then
                    gTrendInfo(tmpScrNo, tmpFldNo) = 0
                ElseIf gTrendInfo(tmpScrNo, tmpFldNo) > APtr And gTrendInfo(tmpScrNo, tmpFldNo) <= NUM_IOV Then
                    gTrendInfo(tmpScrNo, tmpFldNo) -= 1
                End If
            Next tmpFldNo
        Next tmpScrNo

        ' ***REMOVE FROM ALARM LIST****
        rc = 0
        ' The loop does not stop at a match, so rc ends as the highest alarm index whose TagNumber
        ' is APtr. That single entry is removed.
        For tagno = 1 To NUM_ALARMS
            If gAlarms(tagno).TagNumber = APtr Then rc = tagno
        Next tagno
        If rc > 0 Then
            ' Later alarms move up one place and the freed last entry is blanked. The alarm at rc
            ' is overwritten by the one after it.
            For tmpFldNo = rc To NUM_ALARMS - 1
                gAlarms(tmpFldNo) = gAlarms(tmpFldNo + 1)
            Next tmpFldNo
            gAlarms(NUM_ALARMS).Tag = ""
            gAlarms(NUM_ALARMS).TagNumber = 0
            gAlarms(NUM_ALARMS).HiVal = 0.0
            gAlarms(NUM_ALARMS).HiAlmMsg = ""
            gAlarms(NUM_ALARMS).LoVal = 0.0
            gAlarms(NUM_ALARMS).LoAlmMsg = ""
            gAlarms(NUM_ALARMS).NormMsg = ""
            gAlarms(NUM_ALARMS).Msg = ""
            gAlarmMsg(NUM_ALARMS) = ""
        End If
        For tagno = 1 To NUM_ALARMS
            ' Runs after the removal so that the alarms which moved up are renumbered too.
            If gAlarms(tagno).TagNumber > APtr And gAlarms(tagno).TagNumber <= NUM_IOV Then gAlarms(tagno).TagNumber -= 1
        Next tagno

        ' ***REMOVE FROM TAG DB AND MOVE TAGS UP 1 PLACE****

        tagno = APtr
        ' Receives the slot number while it still holds the deleted tag, before the records are
        ' moved.
        DeleteTagName(APtr)

        ' Both arrays move together so that slot i of IOVRecord and of IOVRecorda still describe
        ' the same tag.
        For i = tagno To NUM_IOV - 1
            IOVRecord(i) = IOVRecord(i + 1)
            IOVRecorda(i) = IOVRecorda(i + 1)
        Next i

        ' The shift copies the last record down but leaves the original in place, so this slot is
        ' overwritten as a placeholder analog variable. The "UNUSED" name plus gLastTagNo keeps
        ' CheckTags' rules of non-blank, unique names. Fields not set here, such as AnOrDig,
        ' IOName and the DigValue labels, keep what the old last record had.
        tagno = NUM_IOV
        IOVRecord(tagno).label = ""
        IOVRecord(tagno).TagName = "UNUSED" & gLastTagNo
        IOVRecord(tagno).IOType = DAQVARIABLE
        IOVRecord(tagno).ModbusAddr = 0
        IOVRecord(tagno).IONo = 0
        IOVRecord(tagno).RawValue1 = 0
        IOVRecord(tagno).EngValue1 = 0
        IOVRecord(tagno).RawValue2 = 4000
        IOVRecord(tagno).EngValue2 = 4000
        ' Raw 0..4000 onto eng 0..4000 gives m = 4000 / 4000 = 1 and c = 0 - 1 * 0 = 0, so the
        ' placeholder reads raw values unchanged.
        IOVRecord(tagno).m = IOVRecord(tagno).EngValue2 - IOVRecord(tagno).EngValue1
        tmpGain = IOVRecord(tagno).RawValue2 - IOVRecord(tagno).RawValue1
        IOVRecord(tagno).m = IOVRecord(tagno).m / tmpGain
        IOVRecord(tagno).c = IOVRecord(tagno).EngValue1 - (IOVRecord(tagno).m * IOVRecord(tagno).RawValue1)
        IOVRecord(tagno).Units = "mV"
        IOVRecord(tagno).LOGDATA = 0
        IOVRecorda(tagno).ExtractBits = False
        IOVRecorda(tagno).StartBit = 0
        IOVRecorda(tagno).EndBit = 0
        IOVRecordb(tagno).RawRegister = 0

        ' APtr still holds the same slot number, which now holds the record that moved up, so that
        ' record is shown and the search list is rebuilt.
        LoadTag()
        LoadSearch()
        ' Advances the counter so the next deletion gives its placeholder a different name.
        gLastTagNo += 1

    End Sub

    ''' <summary>
    ''' FormClosed comes after the form has shut, so nothing here can keep it open. Failed tag
    ''' checks skip the save and LoadAndSortDbIndex.
    ''' </summary>
    Private Sub TagsSetupFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim retcode As Integer
        Dim myreturn As Object

        retcode = CheckTags()
        If retcode = 1 Then Exit Sub

        ' After a SaveTag error, record APtr keeps its stored values whichever button is pressed;
        ' "No" only skips LoadAndSortDbIndex.
        retcode = SaveTag()
        If retcode = 0 Then
            LoadAndSortDbIndex()
        Else
            myreturn = MsgBox("Errors Found Do you wish to exit", MsgBoxStyle.YesNo, "ERROR")
            If myreturn = vbYes Then LoadAndSortDbIndex()
        End If

    End Sub

    ''' <summary>
    ''' Starts at slot 1 and fills the two combos. The type item texts must match exactly the
    ''' strings SaveTag tests and the import stores in IOName, and their first three letters pick
    ''' the class in SaveTag.
    ''' </summary>
    Private Sub TagsSetupFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim rc As Integer

        APtr = 1

        cboModbusAddr.Items.Clear()
        ' Includes 0, the address variables must use.
        For rc = 0 To MAX_RTUS
            cboModbusAddr.Items.Add(rc)
        Next

        cboIOType.Items.Clear()
        cboIOType.Items.Add("Analog Variable")
        cboIOType.Items.Add("Digital Variable")
        cboIOType.Items.Add("Coil")
        cboIOType.Items.Add("Status")
        cboIOType.Items.Add("Holding Register(Integer)")
        cboIOType.Items.Add("Holding Register(Sign Integer)")
        cboIOType.Items.Add("Holding Register(Long)")
        cboIOType.Items.Add("Holding Register(Reverse Long)")
        cboIOType.Items.Add("Holding Register(Float Pt)")
        cboIOType.Items.Add("Holding Register(Reverse Float Pt)")
        cboIOType.Items.Add("Holding Register(Bit)")
        cboIOType.Items.Add("Input Register(Integer)")
        cboIOType.Items.Add("Input Register(Sign Integer)")
        cboIOType.Items.Add("Input Register(Long)")
        cboIOType.Items.Add("Input Register(Reverse Long)")
        cboIOType.Items.Add("Input Register(Float Pt)")
        cboIOType.Items.Add("Input Register(Reverse Float Pt)")
        cboIOType.Items.Add("Input Register(Bit)")

        ' LoadSearch runs first so the list is filled before the first record is shown.
        LoadSearch()
        LoadTag()

    End Sub

    ''' <summary>
    ''' Saves the shown record and moves on only when SaveTag returns 0; any error keeps the same
    ''' record on screen.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        Dim retval As Integer

        retval = SaveTag()

        If retval = 0 Then
            APtr += 1
            ' Stays on the last slot instead of going past it. The search list is rebuilt because
            ' the save may have changed a name or label.
            If APtr > NUM_IOV Then APtr = NUM_IOV
            LoadTag()
            LoadSearch()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of cmdNext_Click, stopping at slot 1.
    ''' </summary>
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click

        Dim retval As Integer

        retval = SaveTag()

        If retval = 0 Then
            APtr -= 1
            If APtr < 1 Then APtr = 1
            LoadTag()
            LoadSearch()
        End If

    End Sub

    ''' <summary>
    ''' Reads a CSV file whose first line is a header and writes one tag per row into consecutive
    ''' slots up to 1024, starting at the tag number on screen and overwriting what is there. Each
    ''' name gets the prefix and "_" in front. Every row gets the Modbus address typed at the
    ''' prompt. Columns are read in the order the export header lists them.
    ''' </summary>
    Private Sub CmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdImport.Click

        Dim rc, MTemp, MTemp2, IONr, AnOrDig, IOType2, ModbusAddr, index As Integer
        Dim IOName, TmpStr, label, FileName, PrefixName, ScaleUnits, ExtStr, ModbusStr As String
        Dim TagName As String = ""
        Dim LogToFile As Boolean
        Dim IOAddress As Long
        Dim ExtractBits As Boolean
        Dim rv1, rv2, ev1, ev2 As Single
        Dim SFactor As Object
        Dim MyOpenFile As Object
        Dim DigVal1, DigVal2 As String
        Dim StartBit, EndBit As Integer

        ' Fields a row never sets stay empty, as later rows only overwrite fields they find. The
        ' prefix is joined with "_" even when empty, so prefix "PLC1" and name "TEMP" give
        ' "PLC1_TEMP" and no prefix gives "_TEMP".
        IOName = ""
        label = ""
        DigVal1 = ""
        DigVal2 = ""
        ScaleUnits = ""
        PrefixName = InputBox("Enter Prefix for Tag Names")
        ModbusStr = InputBox("Enter Modbus Address")
        IONr = Val(ModbusStr)
        mainFrm.OpenFD.InitialDirectory = CurDir()
        mainFrm.OpenFD.Title = "Import Tag CSV File"
        mainFrm.OpenFD.Filter = "All Files (*.CSV)|*.CSV"
        mainFrm.OpenFD.FileName = ""
        rc = mainFrm.OpenFD.ShowDialog()
        ' ShowDialog returns a DialogResult, and its Cancel has the same value, 2, as vbCancel.
        If rc = vbCancel Then Exit Sub
        FileName = mainFrm.OpenFD.FileName
        ' The file is opened before On Error is set, so a failure to open it is not routed to
        ' ImportError.
        MyOpenFile = FreeFile()
        FileOpen(MyOpenFile, FileName, OpenMode.Input)
        On Error GoTo ImportError
        ' Reads and discards the header line.
        TmpStr = LineInput(MyOpenFile)
        ' Import starts at the slot shown on screen. Index and index are the same variable, as
        ' Visual Basic ignores case in names.
        Index = Val(txtTagNum.Text)
        While Not EOF(MyOpenFile) And Index <= NUM_IOV
            MTemp = 1
            TmpStr = LineInput(MyOpenFile)
            ' PARSE THE RECORD
            ' READ IN TAG NAME TILL FIRST COMMA
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            ' Each field runs up to the next comma after MTemp. When that comma is missing the
            ' field is left alone, and because nothing is reset inside the loop the previous row's
            ' value is kept. An empty name (a comma first) is a field.
            If MTemp2 > 0 Then
                ' For the row "TEMP,Tank temp,3,ANVAR,...", the first comma is at 5, so Mid$(1, 4)
                ' gives "TEMP" and MTemp moves to 6 for the next field.
                ExtStr = Mid$(TmpStr, MTemp, MTemp2 - MTemp)
                TagName = ExtStr
                TagName = PrefixName & "_" & TagName
                MTemp = MTemp2 + 1
            End If
            ' READ IN DESCRIPTION TILL SECOND COMMA
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, MTemp2 - MTemp)
                label = ExtStr
                MTemp = MTemp2 + 1
            End If
            ' READ IN MODBUS ADDRESS
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ModbusAddr = Val(ModbusStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN IOTYPE
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ' The codes match those the export writes. Each one sets AnOrDig, IOType2 and
                ' IOName together, and IOName uses the combo's item text so that LoadTag and
                ' SaveTag recognise it. A code not listed keeps the previous row's three values.
                If ExtStr = "DIGVAR" Then AnOrDig = DIGITAL : IOType2 = DAQVARIABLE : IOName = "Digital Variable"
                If ExtStr = "COIL" Then AnOrDig = DIGITAL : IOType2 = COIL : IOName = "Coil"
                If ExtStr = "INPSTATUS" Then AnOrDig = DIGITAL : IOType2 = INPSTATUS : IOName = "Status"
                If ExtStr = "ANVAR" Then AnOrDig = ANALOG : IOType2 = DAQVARIABLE : IOName = "Analog Variable"
                If ExtStr = "HOLDREG" Then AnOrDig = ANALOG : IOType2 = HOLDREG : IOName = "Holding Register(Integer)"
                If ExtStr = "HOLDREG_SIGN" Then AnOrDig = ANALOG : IOType2 = HOLDREG_SIGN : IOName = "Holding Register(Sign Integer)"
                If ExtStr = "HOLDREG_LONG" Then AnOrDig = ANALOG : IOType2 = HOLDREG_LONG : IOName = "Holding Register(Long)"
                If ExtStr = "HOLDREG_REV_LONG" Then AnOrDig = ANALOG : IOType2 = HOLDREG_REV_LONG : IOName = "Holding Register(Reverse Long)"
                If ExtStr = "HOLDREG_FP" Then AnOrDig = ANALOG : IOType2 = HOLDREG_FP : IOName = "Holding Register(Float Pt)"
                If ExtStr = "HOLDREG_REV_FP" Then AnOrDig = ANALOG : IOType2 = HOLDREG_REV_FP : IOName = "Holding Register(Reverse Float Pt)"
                If ExtStr = "INPUTREG" Then AnOrDig = ANALOG : IOType2 = INPUTREG : IOName = "Input Register(Integer)"
                If ExtStr = "INPUTREG_SIGN" Then AnOrDig = ANALOG : IOType2 = INPUTREG_SIGN : IOName = "Input Register(Sign Integer)"
                If ExtStr = "INPUTREG_LONG" Then AnOrDig = ANALOG : IOType2 = INPUTREG_LONG : IOName = "Input Register(Long)"
                If ExtStr = "INPUTREG_REV_LONG" Then AnOrDig = ANALOG : IOType2 = INPUTREG_REV_LONG : IOName = "Input Register(Reverse Long)"
                If ExtStr = "INPUTREG_FP" Then AnOrDig = ANALOG : IOType2 = INPUTREG_FP : IOName = "Input Register(Float Pt)"
                If ExtStr = "INPUTREG_REV_FP" Then AnOrDig = ANALOG : IOType2 = INPUTREG_REV_FP : IOName = "Input Register(Reverse Float Pt)"
                If ExtStr = "HOLDREG_BIT" Then AnOrDig = DIGITAL : IOType2 = HOLDREG_BIT : IOName = "Holding Register(Bit)"
                If ExtStr = "INPUTREG_BIT" Then AnOrDig = DIGITAL : IOType2 = INPUTREG_BIT : IOName = "Input Register(Bit)"
                MTemp = MTemp2 + 1
            End If
            ' READ IN ADDRESS
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                IOAddress = Val(ExtStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN LOG TO DISK
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ExtStr = UCase$(ExtStr)
                ' The field is upper-cased first, so "y" and "Y" both turn logging on and anything
                ' else turns it off.
                If ExtStr = "Y" Then LogToFile = True Else LogToFile = False
                MTemp = MTemp2 + 1
            End If
            ' READ IN RAW VAL1
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                rv1 = Val(ExtStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN RAW VAL2
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                rv2 = Val(ExtStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN ENG VAL1
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ev1 = Val(ExtStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN ENG VAL2
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ev2 = Val(ExtStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN DIGVAL1
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                DigVal1 = ExtStr
                MTemp = MTemp2 + 1
            End If
            ' READ IN DIGVAL2
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                DigVal2 = ExtStr
                MTemp = MTemp2 + 1
            End If
            ' READ IN SCALE UNITS
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ScaleUnits = ExtStr
                MTemp = MTemp2 + 1
            End If
            ' READ IN EXTRACT BITS
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ' This field is not upper-cased, so only "Y" turns bit extraction on.
                If ExtStr = "Y" Then ExtractBits = True Else ExtractBits = False
                MTemp = MTemp2 + 1
            End If
            ' READ IN START BIT
            MTemp2 = InStr(MTemp, TmpStr, ",", CompareMethod.Text)
            If MTemp2 > 1 Then
                ExtStr = Mid$(TmpStr, MTemp, (MTemp2 - MTemp))
                ' CInt raises an error for non-numeric text, and On Error then jumps to
                ' ImportError.
                StartBit = CInt(ExtStr)
                MTemp = MTemp2 + 1
            End If
            ' READ IN LAST BIT
            ExtStr = Mid$(TmpStr, MTemp)
            EndBit = ExtStr

            ' Overwrites the slot without checking for duplicate or invalid names.
            IOVRecord(Index).label = label
            IOVRecord(Index).TagName = UCase$(TagName)
            IOVRecord(Index).IOName = IOName
            IOVRecord(Index).AnOrDig = AnOrDig
            IOVRecord(Index).IOType = IOType2
            IOVRecord(Index).ModbusAddr = ModbusAddr
            IOVRecord(Index).IONo = IOAddress

            ' Digital rows get the fixed raw and engineering range 0..1, giving m = 1 and c = 0
            ' below; their labels go into DigValue1 and DigValue2.
            If AnOrDig = ANALOG Then
                IOVRecord(Index).RawValue1 = rv1
                IOVRecord(Index).EngValue1 = ev1
                IOVRecord(Index).RawValue2 = rv2
                IOVRecord(Index).EngValue2 = ev2
                IOVRecord(Index).DigValue1 = ""
                IOVRecord(Index).DigValue2 = ""
            Else
                IOVRecord(Index).RawValue1 = 0
                IOVRecord(Index).EngValue1 = 0
                IOVRecord(Index).DigValue1 = DigVal1
                IOVRecord(Index).RawValue2 = 1
                IOVRecord(Index).EngValue2 = 1
                IOVRecord(Index).DigValue2 = DigVal2
            End If

            ' Same straight-line scaling as in SaveTag, eng = m * raw + c through the two raw and
            ' engineering points.
            IOVRecord(Index).m = IOVRecord(Index).EngValue2 - IOVRecord(Index).EngValue1
            SFactor = IOVRecord(Index).RawValue2 - IOVRecord(Index).RawValue1
            IOVRecord(Index).m = IOVRecord(Index).m / SFactor
            IOVRecord(Index).c = IOVRecord(Index).EngValue1 - (IOVRecord(Index).m * IOVRecord(Index).RawValue1)

            IOVRecord(Index).Units = ScaleUnits
            IOVRecord(Index).LOGDATA = LogToFile

            IOVRecorda(Index).ExtractBits = ExtractBits
            IOVRecorda(Index).StartBit = StartBit
            IOVRecorda(Index).EndBit = EndBit

            Index += 1

        End While

ImportError:
        ' A field that does not convert ends the import here, keeping the rows read before it.
        If Err.Number <> 0 Then MsgBox("Error Importing File - " & Err.Description)
        ' Reached after a normal end of the loop as well as after an error. In both cases the
        ' index is rebuilt and the form refreshed with whatever rows were stored.
        FileClose(MyOpenFile)
        LoadAndSortDbIndex()
        LoadTag()
        LoadSearch()

    End Sub

    ''' <summary>
    ''' Writes a header and one line per tag from slot BlockStart to BlockEnd, in the column order
    ''' CmdImport_Click reads.
    ''' </summary>
    Private Sub CmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExport.Click

        Dim BlockStart, BlockEnd, TempStr As String
        Dim rc, index As Integer
        Dim FileName As String
        Dim MyOpenFile As Object
        Dim TypePos As Integer

        ' The suggested range is slots 1 to 10. Val turns the text into a number, and the For
        ' converts the stored strings back to integers.
        TempStr = InputBox("Enter First Tag Number of Block", , "1")
        BlockStart = Val(TempStr)

        TempStr = InputBox("Enter Last Tag Number of Block", , "10")
        BlockEnd = Val(TempStr)

        mainFrm.SaveFD.Title = "Export Tag CSV File"
        mainFrm.SaveFD.Filter = "All Files (*.CSV)| *.CSV"
        mainFrm.SaveFD.FileName = ""
        mainFrm.SaveFD.OverwritePrompt = True

        rc = mainFrm.SaveFD.ShowDialog()
        If rc = vbCancel Then Exit Sub
        FileName = mainFrm.SaveFD.FileName

        MyOpenFile = FreeFile()
        FileOpen(MyOpenFile, FileName, OpenMode.Output)
        Dim TmpStr As String

        ' Sixteen columns in the order the import reads them. The import ignores the MODBUS
        ' ADDRESS column and uses its prompt instead.
        TmpStr = "TAG,DESCRIPTION,MODBUS ADDRESS,IO TYPE,IO ADDRESS,LOG TO DISK,RAW VAL1,RAW VAL2,ENG VAL1,ENG VAL2,DIG VAL1,DIG VAL2,UNITS,EXTRACT,START BIT,END BIT"
        PrintLine(MyOpenFile, TmpStr)
        For index = BlockStart To BlockEnd
            TmpStr = IOVRecord(index).TagName
            TmpStr = TmpStr & "," & IOVRecord(index).label
            TmpStr = TmpStr & "," & IOVRecord(index).ModbusAddr

            ' Both AnOrDig and IOType are tested because IOType 13 stands for both ANVAR and
            ' DIGVAR. The names mirror the import table; a pair not listed gets an empty field.
            TypePos = Len(TmpStr)
            ' At most one of these tests matches a record, as each pairs one AnOrDig with one
            ' IOType.
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = DAQVARIABLE Then TmpStr = TmpStr & ",ANVAR"

            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = HOLDREG Then TmpStr = TmpStr & ",HOLDREG"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = HOLDREG_SIGN Then TmpStr = TmpStr & ",HOLDREG_SIGN"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = HOLDREG_LONG Then TmpStr = TmpStr & ",HOLDREG_LONG"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = HOLDREG_REV_LONG Then TmpStr = TmpStr & ",HOLDREG_REV_LONG"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = HOLDREG_FP Then TmpStr = TmpStr & ",HOLDREG_FP"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = HOLDREG_REV_FP Then TmpStr = TmpStr & ",HOLDREG_REV_FP"

            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = INPUTREG Then TmpStr = TmpStr & ",INPUTREG"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = INPUTREG_SIGN Then TmpStr = TmpStr & ",INPUTREG_SIGN"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = INPUTREG_LONG Then TmpStr = TmpStr & ",INPUTREG_LONG"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = INPUTREG_REV_LONG Then TmpStr = TmpStr & ",INPUTREG_REV_LONG"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = INPUTREG_FP Then TmpStr = TmpStr & ",INPUTREG_FP"
            If IOVRecord(index).AnOrDig = ANALOG And IOVRecord(index).IOType = INPUTREG_REV_FP Then TmpStr = TmpStr & ",INPUTREG_REV_FP"

            If IOVRecord(index).AnOrDig = DIGITAL And IOVRecord(index).IOType = DAQVARIABLE Then TmpStr = TmpStr & ",DIGVAR"
            If IOVRecord(index).AnOrDig = DIGITAL And IOVRecord(index).IOType = COIL Then TmpStr = TmpStr & ",COIL"
            If IOVRecord(index).AnOrDig = DIGITAL And IOVRecord(index).IOType = INPSTATUS Then TmpStr = TmpStr & ",INPSTATUS"
            If IOVRecord(index).AnOrDig = DIGITAL And IOVRecord(index).IOType = HOLDREG_BIT Then TmpStr = TmpStr & ",HOLDREG_BIT"
            If IOVRecord(index).AnOrDig = DIGITAL And IOVRecord(index).IOType = INPUTREG_BIT Then TmpStr = TmpStr & ",INPUTREG_BIT"
            ' When no type name was added, the length is unchanged and an empty field goes in, so
            ' the later columns stay where the import expects them.
            If Len(TmpStr) = TypePos Then TmpStr = TmpStr & ","

            TmpStr = TmpStr & "," & IOVRecord(index).IONo

            ' Any non-zero LOGDATA is logged, and written as Y.
            If IOVRecord(index).LOGDATA <> 0 Then
                TmpStr = TmpStr & ",Y"
            Else
                TmpStr = TmpStr & ",N"
            End If

            ' Str puts a leading space before a non-negative number, so 4000 is written as "
            ' 4000". The import's Val skips that space.
            TmpStr = TmpStr & "," & Str(IOVRecord(index).RawValue1)
            TmpStr = TmpStr & "," & Str(IOVRecord(index).RawValue2)
            TmpStr = TmpStr & "," & Str(IOVRecord(index).EngValue1)
            TmpStr = TmpStr & "," & Str(IOVRecord(index).EngValue2)
            ' Fields are written without quotes. The import splits on every comma, so text
            ' containing a comma does not come back in the same columns.
            TmpStr = TmpStr & "," & IOVRecord(index).DigValue1
            TmpStr = TmpStr & "," & IOVRecord(index).DigValue2
            TmpStr = TmpStr & "," & IOVRecord(index).Units

            ' Written as Y or N; the import turns bit extraction on only for an exact "Y".
            If IOVRecorda(index).ExtractBits = True Then
                TmpStr = TmpStr & ",Y"
            Else
                TmpStr = TmpStr & ",N"
            End If

            ' The end bit goes last with no comma after it, matching the import, which reads the
            ' last field as the rest of the line.
            TmpStr = TmpStr & "," & IOVRecorda(index).StartBit
            TmpStr = TmpStr & "," & IOVRecorda(index).EndBit
            PrintLine(MyOpenFile, TmpStr)

        Next index

        FileClose(MyOpenFile)

    End Sub
End Class
