' The rules the jobs rest on, related cases grouped: one test a group.
<TestFixture>
Public Class Rules
    ''' <summary>
    ''' Each test opens its own control here; the teardown closes only the one last stored, so a
    ''' test that reopens mid-way closes the earlier control itself first.
    ''' </summary>
    Private control As UserControl1

    ''' <summary>
    ''' Runs after every test, failed or not. Clearing the field means the next test cannot touch a
    ''' control that is already closed.
    ''' </summary>
    <TearDown>
    Public Sub CloseControl()
        Ui.Close(control)
        control = Nothing
    End Sub

    ''' <summary>
    ''' The first grid holds one row per lot (its "Run NO" is read as the lot). The second grid
    ''' holds one row per wafer, with each wafer's own "Run NO".
    ''' </summary>
    Private Function Lots() As C1.Win.C1FlexGrid.C1FlexGrid
        Return Grid(control, "C1FlexGrid1")
    End Function

    Private Function Wafers() As C1.Win.C1FlexGrid.C1FlexGrid
        Return Grid(control, "C1FlexGrid2")
    End Function

    ''' <summary>In, Out, NG and Balance of a row, e.g. "5 0 0 25".</summary>
    Private Function Quantities(ByVal target As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer) As String
        ' A whole row is checked with one string comparison, so a failure shows all four values at
        ' once. "0 3 0 17" reads as Out 3, Balance 17.
        Return Cell(target, row, "In Qty") & " " & Cell(target, row, "Out Qty") & " " & Cell(target, row, "NG") & " " & Cell(target, row, "Balance")
    End Function

    ''' <summary>
    ''' Save reports an unexpected exception as a failure naming the message that was due. Assertion
    ''' exceptions are let through, so a failure raised inside the click keeps its own text.
    ''' </summary>
    Private Sub Save(ByVal expected As String)
        Try
            Click(control, "Button6")
        Catch ex As Exception When Not TypeOf ex Is AssertionException
            Assert.Fail("Save, where """ & expected & """ was due, threw " & ex.GetType().Name & ": " & ex.Message)
        End Try
        ' Comparing against a one-item array requires exactly this message, so an extra or missing
        ' message also fails.
        Assert.That(Messages, [Is].EqualTo({expected}))
    End Sub

    <Test>
    Public Sub Module1_SerialsDatesTimesFieldsAndMessages()
        control = Open()
        ' The serial grows by one and keeps at least four digits. 0009 becomes 0010, and 9999
        ' widens to 10000 rather than wrapping.
        Assert.That({IncSNO("0041"), IncSNO("0009"), IncSNO("0999"), IncSNO("9999")}, [Is].EqualTo({"0042", "0010", "1000", "10000"}))
        Assert.That(cheng_date("20240305"), [Is].EqualTo("2024/03/05"))
        ' Formatting with slashes and then stripping them gives back the eight-digit date.
        Assert.That(cheng_datetost(cheng_date("20241231")), [Is].EqualTo("20241231"))
        Dim results As New List(Of Boolean)
        ' Messages is emptied so that only the refusals from the checks below are compared.
        Messages.Clear()
        Answer(Sub()
                   results.Add(check_date("20240229"))
                   results.Add(check_date("20230229"))
                   results.Add(check_date("2024030"))
                   results.Add(check_time("08:30:00"))
                   results.Add(check_time("08.30.00"))
               End Sub)
        ' 20230229 fails because 2023 has no 29 February, and 2024030 has seven digits. Each false
        ' result shows one message and each true result shows none, giving three messages for five
        ' checks.
        Assert.That(results, [Is].EqualTo({True, False, False, True, False}))
        Assert.That(Messages, [Is].EqualTo({"Invalid date; use yyyymmdd.", "Invalid date; use yyyymmdd.", "Invalid time; use hh:mm:ss."}))
        ' Fields split on commas and are counted from 0: EMI1 is 0, EPI Move In is 1, D1 is 2.
        Assert.That(get_filit("EMI1,EPI Move In,D1", 2), [Is].EqualTo("D1"))
        ' The text splits on the hyphen, and field 1 is the part after it.
        Assert.That(get_filitB("MO01-202401150001", 1), [Is].EqualTo("202401150001"))
        Assert.That(getMessage("00003"), [Is].EqualTo("Saved."))
        ' The message ends in "Run NO " so a run number can be appended. The eng-data refusal in
        ' the save test reads "Run NO RF000001, Wafer ID RF000001W01".
        Assert.That(getMessage("10005"), [Is].EqualTo("Eng data not confirmed: Run NO "))
        Assert.That(getMessage("10002"), [Is].EqualTo("Operator ID is required."))
        ' An unknown code gives an empty string, not an error.
        Assert.That(getMessage("99999"), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub RightsMask_EnablesOnlyWhatBothAllow()
        control = Open("110000000011")
        Dim enabled As Func(Of String, Boolean) = Function(name) Part(Of Button)(control, name).Enabled
        ' With this mask, Button3 and Button32 stay off while Button1, Button2, Button10 and
        ' Button24 are on.
        Assert.That({enabled("Button1"), enabled("Button2"), enabled("Button3"), enabled("Button10"), enabled("Button24"), enabled("Button32")}, [Is].EqualTo({True, True, False, True, True, False}))
        Click(control, "Button1")
        ' After adding under the mask, saving (Button5, Button6) stays off, and Button1 itself
        ' turns off while the new document is open.
        Assert.That({enabled("Button5"), enabled("Button6"), enabled("Button1")}, [Is].EqualTo({False, False, False}))
        ' The field is about to be overwritten, so this control must be closed here; the teardown
        ' would only close the last one.
        Ui.Close(control)
        control = Open("1")
        ' A one-character mask leaves Button1 on and Button2 and Button24 off.
        Assert.That({enabled("Button1"), enabled("Button2"), enabled("Button24")}, [Is].EqualTo({True, False, False}))
        Ui.Close(control)
        ' With every right, adding a document opens the Auto panels and Setup, which work only then.
        control = Open()
        Click(control, "Button1")
        Assert.That({enabled("Button5"), enabled("Button6"), enabled("Button7"), enabled("Button8"), enabled("Button9"), enabled("Button32")}, [Is].EqualTo({True, True, True, True, True, True}))
    End Sub

    <Test>
    Public Sub DocNo_CountsOnWithinTheDayAndType()
        control = Open()
        ' Yesterday's 0099 must not count, because serials restart with each day.
        Dim yesterday As String = Date.Now.AddDays(-1).ToString("yyyyMMdd")
        ' Numbers are the date followed by a four-digit serial. Today's highest is 0041, so the
        ' next is 0042, not 0010 after 0009 or 0100 after yesterday's 0099. EQY1 has no rows
        ' today, so it starts at 0001.
        For Each docNo As String In {Today() & "0009", Today() & "0041", yesterday & "0099"}
            Scalar("insert into EPI_MOVEINOUT_M (DOCTYPE, DOCNO, UDATE) values ('EOT1', @p0, @p1)", docNo, Left(docNo, 8))
        Next
        Try
            Assert.That(control.get_DocNO("EOT1"), [Is].EqualTo(Today() & "0042"))
            Assert.That(control.get_DocNO("EQY1"), [Is].EqualTo(Today() & "0001"))
        Finally
            Scalar("delete from EPI_MOVEINOUT_M where DOCTYPE = 'EOT1'")
        End Try
    End Sub

    <Test>
    Public Sub Save_RefusesWhatItCannotSave()
        control = Open()
        NewDocument(control, "EMO1")
        PickLots(control, "RF000001", "RF000001")
        Edit(Lots(), 1, "Move Out Process No", "0020")
        Click(control, "Button12")
        ' The document is valid at this point. Each step below fixes the previous fault and breaks
        ' the next, so each message also shows that the earlier checks run first.
        Assert.That(Cell(Wafers(), 2, "Out Qty"), [Is].EqualTo("20"))
        ' An empty doc type is refused before its type's checks (here 10011 of D3).
        Pick(control, "ComboBox1", "")
        Save("Doc Type is required.")
        Pick(control, "ComboBox1", "EMO1")
        SetText(control, "TextBox71", "")
        Save("Date is required.")
        ' Month 13 passes the eight-digit form but is not a date.
        SetText(control, "TextBox71", "20241301")
        Save("Invalid date; use yyyymmdd.")
        SetText(control, "TextBox71", Today())
        SetText(control, "TextBox4", "10-00-00")
        Save("Invalid time; use hh:mm:ss.")
        SetText(control, "TextBox4", "10:00:00")
        Save("A ticked wafer has no EPI check result.")
        ' Unticking wafer 1 leaves wafer 2 ticked, and wafer 2 is refused as shown.
        Tick(Wafers(), 1, "C/K", False)
        Save("A wafer that failed the EPI check (N/Z) cannot move out, or Out Qty is not a number.")
        ' A ticked wafer whose lot is unticked is refused.
        Tick(Lots(), 1, "C/K", False)
        Save("A ticked wafer belongs to no ticked lot.")
        Tick(Lots(), 1, "C/K", True)
        ' With the lot ticked again, the next save finds no ticked wafer under it.
        Click(control, "Button13")
        Save("Tick the wafers of the ticked lots.")
        Pick(control, "ComboBox1", "EMT1")
        Click(control, "Button12")
        ' The refusal is message 10005 with the run and wafer appended.
        Save("Eng data not confirmed: Run NO RF000001, Wafer ID RF000001W01")
        Pick(control, "ComboBox1", "EMI2")
        Click(control, "Button12")
        Edit(Lots(), 1, "Move In Process No", "")
        Save("A ticked lot has no Move In Process No.")
        ' None of the refused saves wrote a lot detail line.
        Assert.That(Scalar("select count(*) from EPI_MOVEINOUT_RUNNO_D where RUNNO = 'RF000001'"), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Save_RollsBackWhenAStatementFails()
        ' RB000001's two wafers share SNO 01: the second wafer line breaks the key.
        control = Open()
        NewDocument(control, "EMI2")
        PickLots(control, "RB000001", "RB000001")
        TypeEnter(control, "TextBox5", "E001")
        Click(control, "Button12")
        ' The duplicate wafer key fails one statement, and the header, details and WIP changes are
        ' all undone together.
        Save("Save failed; nothing was saved.")
        Dim docNo As String = GetText(control, "TextBox8")
        Assert.That(Scalar("select count(*) from EPI_MOVEINOUT_M where DOCTYPE = 'EMI2' and DOCNO = @p0", docNo), [Is].EqualTo(0))
        Assert.That(Scalar("select count(*) from EPI_MOVEINOUT_RUNNO_D where RUNNO = 'RB000001'"), [Is].EqualTo(0))
        ' The lot summary keeps In 40, WIP 40 and no move-in document, and the wafer keeps In 20.
        Assert.That(Scalar("select INQTY || '|' || WIP || '|' || ifnull(MOVEIN_DOC, '') from EPI_WIP_RUNNO_S where RUNNO = 'RB000001' and PROCESS_NO = '0010'"), [Is].EqualTo("40|40|"))
        Assert.That(Scalar("select INQTY || '|' || ifnull(MOVEIN_DOC, '') from EPI_WIP_WAFERID_S where WAFERID = 'RB000001W01' and PROCESS_NO = '0010'"), [Is].EqualTo("20|"))
        ' Dropping the second wafer removes the duplicate key, so the same document now saves.
        Tick(Wafers(), 2, "C/K", False)
        Save("Saved.")
        ' The retry keeps the document number shown before the failure.
        Assert.That(GetText(control, "TextBox8"), [Is].EqualTo(docNo))
        ' The lot rises from 40 to 60, the 20 of the one wafer saved.
        Assert.That(Scalar("select INQTY || '|' || WIP from EPI_WIP_RUNNO_S where RUNNO = 'RB000001' and PROCESS_NO = '0010'"), [Is].EqualTo("60|60"))
    End Sub

    <Test>
    Public Sub Quantities_FollowTheDocumentTypeInDeployAndWaferEdits()
        ' Every rule is checked; a failing one does not hide the next.
        Assert.Multiple(Sub()
                            control = Open()
                            NewDocument(control, "EMI2")
                            Click(control, "RadioButton1")
                            PickLots(control, "DR000001", "DR000001")
                            Click(control, "Button12")
                            ' For D1, both wafers start at zero.
                            Assert.That({Quantities(Wafers(), 1), Quantities(Wafers(), 2)}, [Is].EqualTo({"0 0 0 0", "0 0 0 0"}), "D1, quantities zero")
                            Edit(Wafers(), 1, "Out Qty", "3")
                            ' Entering Out 3 leaves Balance 17.
                            Assert.That(Quantities(Wafers(), 1), [Is].EqualTo("0 3 0 17"), "D1 Out edit")
                            Pick(control, "ComboBox1", "EMT1")
                            Click(control, "Button12")
                            ' D2 moves the full 20 out on the wafer that has WIP and unticks the
                            ' other.
                            Assert.That({Quantities(Wafers(), 1), Quantities(Wafers(), 2)}, [Is].EqualTo({"0 20 0 0", "0 0 0 0"}), "D2")
                            Assert.That({Wafers().GetData(1, 0), Wafers().GetData(2, 0)}, [Is].EqualTo({True, False}), "D2 unticks a wafer without WIP")
                            Edit(Wafers(), 1, "Out Qty", "15")
                            ' Under D2, Out and NG always total 20: Out 15 gives NG 5, and NG 3
                            ' gives Out 17.
                            Assert.That(Quantities(Wafers(), 1), [Is].EqualTo("0 15 5 0"), "D2 Out edit")
                            Edit(Wafers(), 1, "NG", "3")
                            Assert.That(Quantities(Wafers(), 1), [Is].EqualTo("0 17 3 0"), "D2 NG edit")
                            Pick(control, "ComboBox1", "EMO1")
                            Edit(Lots(), 1, "Move Out Process No", "0010")
                            Click(control, "Button12")
                            Assert.That({Quantities(Wafers(), 1), Quantities(Wafers(), 2)}, [Is].EqualTo({"0 20 0 0", "0 0 0 0"}), "D3")
                            Assert.That(Wafers().GetData(2, 0), [Is].EqualTo(False), "D3 unticks a wafer without WIP")
                            Edit(Wafers(), 1, "NG", "4")
                            ' D3 keeps the same total: NG 4 gives Out 16.
                            Assert.That(Quantities(Wafers(), 1), [Is].EqualTo("0 16 4 0"), "D3 NG edit")
                            Edit(Lots(), 1, "Move Out Process No", "")
                            Click(control, "Button12")
                            ' With a blank move-out step, no wafer has WIP there, so both are
                            ' unticked.
                            Assert.That({Wafers().GetData(1, 0), Wafers().GetData(2, 0)}, [Is].EqualTo({False, False}), "D3 unticks the wafers without WIP at a blank step")
                        End Sub)
    End Sub

    <Test>
    Public Sub Cacl_TotalsTheTickedWafersOfEachLot()
        control = Open()
        NewDocument(control, "EMI2")
        Click(control, "RadioButton1")
        PickLots(control, "CA000001", "CA000002")
        Click(control, "Button12")
        ' Lot CA000001's two wafers come first, so row 3 is CA000002's.
        Assert.That(Cell(Wafers(), 3, "Run NO"), [Is].EqualTo("CA000002"))
        Edit(Wafers(), 1, "In Qty", "10")
        Edit(Wafers(), 1, "Out Qty", "20")
        Edit(Wafers(), 1, "NG", "2")
        Edit(Wafers(), 2, "In Qty", "5")
        Edit(Wafers(), 2, "Out Qty", "30")
        Edit(Wafers(), 2, "NG", "3")
        Edit(Wafers(), 3, "In Qty", "7")
        ' Lot rows sum In, Out and NG over their ticked wafers: lot 1 is 10+5, 20+30 and 2+3.
        Assert.That({Quantities(Lots(), 1), Quantities(Lots(), 2)}, [Is].EqualTo({"15 50 5 0", "7 0 0 27"}))
        Assert.That(Quantities(Wafers(), 1), [Is].EqualTo("10 20 2 8"))
        Tick(Wafers(), 2, "C/K", False)
        Edit(Wafers(), 3, "NG", "1")
        ' Unticking wafer 2 leaves lot 1 with only wafer 1's 10, 20 and 2. Wafer 3's NG 1 lands on
        ' lot 2.
        Assert.That({Quantities(Lots(), 1), Quantities(Lots(), 2)}, [Is].EqualTo({"10 20 2 28", "7 0 1 26"}))
    End Sub

    <Test>
    Public Sub Edit_RefusesADocumentOnOrBeforeTheClosingDate()
        control = Open()
        Click(control, "Button2")
        Pick(control, "ComboBox1", "EMT1")
        TypeEnter(control, "TextBox8", "202401310001")
        ' Opening the closed-period document gives only this refusal.
        Assert.That(Messages, [Is].EqualTo({"The document date is on or before the closing date; it cannot be changed."}))
        ' The document's inputs stay locked.
        Assert.That(Part(Of TextBox)(control, "TextBox5").ReadOnly And Part(Of TextBox)(control, "TextBox71").ReadOnly, [Is].True)
        ' The refused document still shows its lines.
        Assert.That(Cell(Lots(), 1, "Run NO"), [Is].EqualTo("EC000001"))
        ' Locked grid cells throw on edit instead of taking a value.
        Assert.Throws(Of InvalidOperationException)(Sub() Edit(Lots(), 1, "Move Out Process No", "0030"))
        Assert.Throws(Of InvalidOperationException)(Sub() Edit(Wafers(), 1, "Out Qty", "1"))
        ' The database keeps the document's single wafer line, its memo and the wafer's WIP of 20.
        Assert.That(Scalar("select count(*) from EPI_MOVEINOUT_WAFERID_D where DOCTYPE = 'EMT1' and DOCNO = '202401310001'"), [Is].EqualTo(1))
        Assert.That(Scalar("select MEMO from EPI_MOVEINOUT_M where DOCTYPE = 'EMT1' and DOCNO = '202401310001'"), [Is].EqualTo("closed"))
        Assert.That(Scalar("select WIP from EPI_WIP_WAFERID_S where WAFERID = 'EC000001W01' and PROCESS_NO = '0020'"), [Is].EqualTo(20))
    End Sub

    <Test>
    Public Sub Query_CountsWafersAndLotsAndTotalsTheRows()
        control = Open()
        Click(control, "Button3")
        SetText(control, "TextBox26", "202410200001")
        Click(control, "Button28")
        Dim label As Func(Of String, String) = Function(name) GetText(control, name)
        ' Five grid rows against a row count of 4 means the header row is not counted.
        Assert.That(Grid(control, "C1FlexGrid3").Rows.Count, [Is].EqualTo(5))
        Assert.That({label("Label69"), label("Label53"), label("Label66")}, [Is].EqualTo({"3", "2", "4"}), "wafers, lots, rows")
        ' The totals agree: 83 + 15 - 23 - 1 = 74.
        Assert.That({label("Label67"), label("Label18"), label("Label40"), label("Label42"), label("Label44")}, [Is].EqualTo({"83", "15", "23", "1", "74"}), "WIP, In, Out, NG, Balance")
        Click(control, "Button3")
        SetText(control, "TextBox26", "")
        SetText(control, "TextBox61", "202410200003")
        Click(control, "Button28")
        ' A document without lines still counts as one row.
        Assert.That(label("Label66"), [Is].EqualTo("1"), "a document without lines: rows")
    End Sub
End Class
