' One test a job of ../shared/DESIGN.md's list, through UserControl1 as the portal joins it.
<TestFixture>
Public Class Jobs
    ''' <summary>
    ''' The control under test. Each test builds its own through Open, and the TearDown below deals
    ''' with whatever a test left here, even when an assertion stopped the test part way.
    ''' </summary>
    Private control As UserControl1

    ''' <summary>
    ''' NUnit runs this after every test, passing or failing, so no control from one test carries
    ''' its state or its windows into the next.
    ''' </summary>
    <TearDown>
    Public Sub CloseControl()
        Ui.Close(control)
        ' Cleared so the field never points at a control from a finished test.
        control = Nothing
    End Sub

    ''' <summary>
    ''' Joins a combo box's item texts with "|" so that a whole list is checked in one string
    ''' comparison. The item texts carry commas of their own, so "D,Day|N,Night" is two items.
    ''' </summary>
    Private Function Items(ByVal name As String) As String
        Return String.Join("|", Part(Of ComboBox)(control, name).Items.Cast(Of Object)().Select(Function(x) x.ToString()))
    End Function

    <Test>
    Public Sub Job01_Open_FillsListsHeadingsAndButtons()
        control = Open()
        ' ComboBox1's items carry a third field (D1, D2 or D3) and leave out the query-only EQY1.
        ' ComboBox8 lists the same types plus EQY1, without that field.
        Assert.That(Items("ComboBox1"), [Is].EqualTo("EMI1,EPI Move In,D1|EMI2,EPI Move In (no requisition),D1|EMO1,EPI Move Out,D3|EMT1,EPI Transfer,D2"))
        Assert.That(Items("ComboBox8"), [Is].EqualTo("EMI1,EPI Move In|EMI2,EPI Move In (no requisition)|EMO1,EPI Move Out|EMT1,EPI Transfer|EQY1,EPI Query Only"))
        ' view_doctype must name EQY1 and must name neither EHD1 nor EOT1, so the doc types the
        ' views cover are checked as well as the lists.
        Assert.That(Module1.view_doctype, Does.Contain("'EQY1'").And.Not.Contain("EHD1").And.Not.Contain("EOT1"))
        Assert.That(Items("ComboBox4"), [Is].EqualTo("MO01"))
        Assert.That(Items("ComboBox12"), [Is].EqualTo("MO01"))
        ' All six shift boxes must hold the same Day/Night pair. Passing the box name as the
        ' message shows which one differs when the check fails.
        For Each shift As String In {"ComboBox2", "ComboBox3", "ComboBox5", "ComboBox6", "ComboBox11", "ComboBox16"}
            Assert.That(Items(shift), [Is].EqualTo("D,Day|N,Night"), shift)
        Next
        Assert.That(Items("ComboBox7"), [Is].EqualTo("EP-CLN,Pre-clean|EP-GRW,Epi growth|EP-INS,Inspection"))
        ' The second process list must match the first, item for item.
        Assert.That(Items("ComboBox13"), [Is].EqualTo(Items("ComboBox7")))
        Dim wafers As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid2")
        ' The trailing "|" is part of the expected ComboList value, after the fail mode codes F01
        ' to F03.
        Assert.That(wafers.Cols(Col(wafers, "F/M Code")).ComboList, [Is].EqualTo("F01|F02|F03|"))
        ' Row 0 of the move grid holds the column captions, so column 9 is checked by its caption
        ' text.
        Assert.That(Grid(control, "C1FlexGrid1").GetData(0, 9), [Is].EqualTo("Move Out ProcessID"))
        ' Row 999 holding "0999" shows that the grid has at least a thousand rows and that its
        ' serial is zero-padded to four digits.
        Assert.That(Cell(Grid(control, "C1FlexGrid1"), 999, "SNO-1"), [Is].EqualTo("0999"))
        ' Add, Edit, Query, Print and Excel export (as the later tests use these buttons) are on
        ' while idle. Cancel, Save and Auto Adjust are off.
        For Each name As String In {"Button1", "Button2", "Button3", "Button10", "Button24"}
            Assert.That(Part(Of Button)(control, name).Enabled, [Is].True, name)
        Next
        For Each name As String In {"Button5", "Button6", "Button32"}
            Assert.That(Part(Of Button)(control, name).Enabled, [Is].False, name)
        Next
        ' fflag(3) holds the mode: "A" while idle, and "I" after Add, as the next test checks.
        Assert.That(control.fflag(3), [Is].EqualTo("A"))
    End Sub

    <Test>
    Public Sub Job02_Add_StartsADocument()
        control = Open()
        Click(control, "Button1")
        Assert.That(control.fflag(3), [Is].EqualTo("I"))
        ' Add fills in the user, the user's name and today's date in the form Today() returns,
        ' plus a clock time matched as hh:mm:ss.
        Assert.That(GetText(control, "TextBox9"), [Is].EqualTo("demo"))
        Assert.That(GetText(control, "TextBox39"), [Is].EqualTo("Demo User"))
        Assert.That(GetText(control, "TextBox71"), [Is].EqualTo(Today()))
        Assert.That(GetText(control, "TextBox4"), Does.Match("^\d\d:\d\d:\d\d$"))
        ' The document number stays read-only for a new document; Job07 reads it back only after
        ' the save, while the operator box is open for typing.
        Assert.That(Part(Of TextBox)(control, "TextBox8").ReadOnly, [Is].True)
        Assert.That(Part(Of TextBox)(control, "TextBox5").ReadOnly, [Is].False)
        Assert.That(Part(Of ComboBox)(control, "ComboBox1").Enabled, [Is].True)
        ' Save and Cancel both come on, while Add goes off until the document is saved or
        ' cancelled.
        Assert.That(Part(Of Button)(control, "Button6").Enabled And Part(Of Button)(control, "Button5").Enabled, [Is].True)
        Assert.That(Part(Of Button)(control, "Button1").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub Job03_LotLookups_FillTheMoveGrid()
        control = Open()
        Dim lots As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid1")
        ' A Run NO under a doc type of another type code (typed in) looks nothing up.
        Click(control, "Button1")
        ' EMX1 with code D4 is not among the listed types from Job01, so the Run NO typed under it
        ' fills no Product ID.
        Pick(control, "ComboBox1", "EMX1,EPI Other,D4")
        Edit(lots, 1, "Run NO", "EA240001")
        Assert.That(Cell(lots, 1, "Product ID"), [Is].EqualTo(""))
        ' Picking EMT1, a listed D2 type, makes lookups work for the rest of the test.
        Pick(control, "ComboBox1", "EMT1")
        PickLots(control, "EA240001", "EA240001")
        ' Choosing move-out step 0030 fills its ID and name, while the move-in name stays
        ' Pre-clean.
        Edit(lots, 1, "Move Out Process No", "0030")
        Assert.That(Cell(lots, 1, "Move Out ProcessID"), [Is].EqualTo("EP-INS"))
        Assert.That(Cell(lots, 1, "Move Out Process Name"), [Is].EqualTo("Inspection"))
        Assert.That(Cell(lots, 1, "Move In Process Name"), [Is].EqualTo("Pre-clean"))
        ' With move-in at 0020 the Orginal WIP reads 0, although Job12 shows EA240001 holding 80
        ' at 0010, so WIP is read at the chosen step.
        Edit(lots, 1, "Move In Process No", "0020")
        Assert.That(Cell(lots, 1, "Move In Process ID"), [Is].EqualTo("EP-GRW"))
        Assert.That(Cell(lots, 1, "Move In Process Name"), [Is].EqualTo("Epi growth"))
        Assert.That(Cell(lots, 1, "Orginal WIP"), [Is].EqualTo("0"))
        ' Run NO with the M/O of Auto Check In (Panel1): D2 takes the step holding WIP and the next.
        Click(control, "Button7")
        Pick(control, "ComboBox4", "MO01")
        SetText(control, "TextBox14", "202401150001")
        Click(control, "Button15")
        ' Each D2 lookup gives back both its connections: two in the pool are enough for both edits.
        Module1.wipcon_site = ConnectionString & "Max Pool Size=2;Connect Timeout=2;"
        Edit(lots, 2, "Run NO", "EA240002")
        Edit(lots, 2, "Run NO", "EA240002")
        ' The plain connection string is put back at once, so later steps are not held to the
        ' small pool.
        Module1.wipcon_site = ConnectionString
        ' The lookup ticks column 0 of the lot row.
        Assert.That(lots.GetData(2, 0), [Is].EqualTo(True))
        ' EA240002 holds 60 at 0010, so D2 puts 0010 as the move-in step and 0020 (EP-GRW) as the
        ' move-out step.
        Assert.That(Cell(lots, 2, "Product ID"), [Is].EqualTo("EPW-100"))
        Assert.That(Cell(lots, 2, "Move In Process No"), [Is].EqualTo("0010"))
        Assert.That(Cell(lots, 2, "Orginal WIP"), [Is].EqualTo("60"))
        Assert.That(Cell(lots, 2, "Move Out Process No"), [Is].EqualTo("0020"))
        Assert.That(Cell(lots, 2, "Move Out ProcessID"), [Is].EqualTo("EP-GRW"))
        Assert.That(Cell(lots, 2, "Move Out Process Name"), [Is].EqualTo("Epi growth"))
    End Sub

    <Test>
    Public Sub Job04_DeployAndClear_FillAndEmptyTheWaferGrid()
        control = Open()
        NewDocument(control, "EMI2")
        PickLots(control, "DR000001", "DR000001")
        ' Button12 deploys the picked lot's wafers into the wafer grid; Button13 below clears
        ' them.
        Click(control, "Button12")
        Dim wafers As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid2")
        ' Each Wafer ID is the Run NO, then W, then a two-digit number, and SNO-2 shows that same
        ' number.
        Assert.That(Cell(wafers, 1, "Wafer ID") & " " & Cell(wafers, 1, "SNO-2") & " " & Cell(wafers, 1, "EPI_CHECK") & " " & Cell(wafers, 1, "MATERIALID"), [Is].EqualTo("DR000001W01 01 Y SUB-200"))
        Assert.That(wafers.GetData(1, 0), [Is].EqualTo(True))
        ' D1 with "In Qty from CM2" (RadioButton2, the default): In = CM2, Balance = WIP + In.
        Assert.That({Cell(wafers, 1, "Orginal WIP"), Cell(wafers, 1, "In Qty"), Cell(wafers, 1, "Out Qty"), Cell(wafers, 1, "NG"), Cell(wafers, 1, "Balance")}, [Is].EqualTo({"20", "5", "0", "0", "25"}))
        Assert.That(Cell(wafers, 2, "Wafer ID"), [Is].EqualTo("DR000001W02"))
        ' DR000001 has two wafers, so row 3 stays empty.
        Assert.That(Cell(wafers, 3, "Wafer ID"), [Is].EqualTo(""))
        Click(control, "Button13")
        Assert.That(Cell(wafers, 1, "Wafer ID"), [Is].EqualTo(""))
        ' Clearing empties the text and also unticks column 0.
        Assert.That(wafers.GetData(1, 0), [Is].EqualTo(False))
    End Sub

    <Test>
    Public Sub Job05_WaferEdits_NameTheFailModeAndTotalTheLot()
        control = Open()
        NewDocument(control, "EMI2")
        PickLots(control, "CA000002", "CA000002")
        Click(control, "Button12")
        Dim lots As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid1")
        Dim wafers As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid2")
        Edit(wafers, 1, "F/M Code", "F03")
        ' Picking F03 fills the fail mode name from its code.
        Assert.That(Cell(wafers, 1, "F/M Name"), [Is].EqualTo("Haze"))
        Edit(wafers, 1, "In Qty", "15")
        ' For this D1 type, Balance = WIP + In, so 35 with In 15 puts this wafer's Orginal WIP at
        ' 20.
        Assert.That(Cell(wafers, 1, "Balance"), [Is].EqualTo("35"))
        ' The lot row shows the same 15 and 35, so a wafer edit is carried up into the move grid's
        ' totals.
        Assert.That(Cell(lots, 1, "In Qty"), [Is].EqualTo("15"))
        Assert.That(Cell(lots, 1, "Balance"), [Is].EqualTo("35"))
    End Sub

    <Test>
    Public Sub Job06_EngData_ShowsTheWafersDataAndCloses()
        control = Open()
        NewDocument(control, "EMI2")
        PickLots(control, "EA240001", "EA240001")
        Click(control, "Button12")
        ' Clicking the Eng Data cell of wafer row 2 opens Panel4 for that wafer.
        ClickCell(Grid(control, "C1FlexGrid2"), 2, "Eng Data")
        Dim eng As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid6")
        Assert.That(Part(Of Panel)(control, "Panel4").Visible, [Is].True)
        ' In Windows Forms, index 0 of a parent's Controls is the front of the z-order, so the
        ' panel is not hidden behind the grids.
        Assert.That(Part(Of Panel)(control, "Panel4").Parent.Controls.GetChildIndex(Part(Of Panel)(control, "Panel4")), [Is].EqualTo(0), "in front")
        ' Two rows: the caption row and the one record for EA240001W02, the wafer in row 2.
        Assert.That(eng.Rows.Count, [Is].EqualTo(2))
        Assert.That(Cell(eng, 1, "WAFERID") & " " & Cell(eng, 1, "ENGDATA_ID"), [Is].EqualTo("EA240001W02 ED-EA240001W02"))
        Click(control, "Button31")
        Assert.That(Part(Of Panel)(control, "Panel4").Visible, [Is].False)
    End Sub

    <Test>
    Public Sub Job07_Save_WritesTheDocumentWipAndRequisition()
        control = Open()
        NewDocument(control, "EMI1")
        CheckIn(control, "E001", "202410010001")
        ' Check-in with M/O 202410010001 shows it as the M/O type, a dash, then the number.
        Assert.That(GetText(control, "TextBox43"), [Is].EqualTo("MO01-202410010001"))
        PickLots(control, "SA000001", "SA000001")
        TypeEnter(control, "TextBox5", "E001")
        Click(control, "Button12")
        ' The apostrophes must come through the save unchanged; the MEMO read back below checks
        ' this.
        SetText(control, "TextBox7", "O'Neil's lot")
        Click(control, "Button6")
        Assert.That(Messages, [Is].EqualTo({"Saved."}))
        Dim docNo As String = GetText(control, "TextBox8")
        ' Today() gives eight digits (TextBox71 compares equal to it, and a date pick writes
        ' "20240305"), so a length of 12 leaves a four-digit sequence.
        Assert.That(docNo, Does.StartWith(Today()).And.Length.EqualTo(12))
        Assert.That(control.fflag(3), [Is].EqualTo("A"))
        ' The reference stored in WIP rows and the M/O: doc type, a dash, then the number.
        Dim doc As String = "EMI1-" & docNo
        ' Assert.Multiple reports every failing check on the saved rows together, instead of
        ' stopping at the first one.
        Assert.Multiple(Sub()
                            ' The requisition saved with the document is numbered SR01, a dash,
                            ' today's date and 0001.
                            Assert.That(Scalar("select OPID || '|' || UDATE || '|' || REQUISITE_DOC || '|' || SR_REQUISITE_DOC || '|' || MEMO from EPI_MOVEINOUT_M where DOCTYPE = 'EMI1' and DOCNO = @p0", docNo), [Is].EqualTo("E001|" & Today() & "|MO01-202410010001|SR01-" & Today() & "0001|O'Neil's lot"))
                            ' Worked through: Orginal WIP 40 plus In 40 gives Balance 80.
                            Assert.That(Scalar("select RUNNO || '|' || ORIGINAL_WIP || '|' || INQTY || '|' || BALANCE from EPI_MOVEINOUT_RUNNO_D where DOCTYPE = 'EMI1' and DOCNO = @p0", docNo), [Is].EqualTo("SA000001|40|40|80"))
                            ' Two wafer rows of 20 each make up the lot's In Qty of 40.
                            Assert.That(Scalar("select count(*) from EPI_MOVEINOUT_WAFERID_D where DOCTYPE = 'EMI1' and DOCNO = @p0 and INQTY = 20", docNo), [Is].EqualTo(2))
                            ' The WIP row at 0010 takes the lot's balance of 80 as both In and
                            ' WIP, and refers back to the move-in doc.
                            Assert.That(Scalar("select INQTY || '|' || WIP || '|' || MOVEIN_DOC from EPI_WIP_RUNNO_S where RUNNO = 'SA000001' and PROCESS_NO = '0010'"), [Is].EqualTo("80|80|" & doc))
                            Assert.That(Scalar("select INQTY || '|' || WIP || '|' || MOVEIN_DOC from EPI_WIP_WAFERID_S where WAFERID = 'SA000001W02' and PROCESS_NO = '0010'"), [Is].EqualTo("40|40|" & doc))
                            Assert.That(Scalar("select MO_DOCNO || '|' || MOVEINDOC from SR_REQUISIT_M where DOCTYPE = 'SR01' and DOCNO = @p0", Today() & "0001"), [Is].EqualTo("202410010001|" & doc))
                            ' Material lot SUBSA01 is requisitioned for 2, and its warehouse stock
                            ' then shows Out 2 against WIP 8.
                            Assert.That(Scalar("select M_LOTNO || '|' || QTY from SR_REQUISIT_D where DOCTYPE = 'SR01' and DOCNO = @p0", Today() & "0001"), [Is].EqualTo("SUBSA01|2"))
                            Assert.That(Scalar("select OUTQTY || '|' || WIP from SR_WH_S where M_LOTNO = 'SUBSA01'"), [Is].EqualTo("2|8"))
                            ' The M/O records the move-in doc that consumed it.
                            Assert.That(Scalar("select MOVEIN_DOCNO from EPI_MO_M where DOCNO = '202410010001'"), [Is].EqualTo(doc))
                        End Sub)
        ' Without an M/O (no Auto Check In) there is nothing to requisition.
        NewDocument(control, "EMI1")
        PickLots(control, "RQ000001", "RQ000001")
        Click(control, "Button12")
        Click(control, "Button6")
        Assert.That(Messages, [Is].EqualTo({"Saved."}), "no M/O")
        ' ifnull turns a NULL into "", so this check passes whether the column is NULL or empty.
        Assert.That(Scalar("select ifnull(SR_REQUISITE_DOC, '') from EPI_MOVEINOUT_M where DOCTYPE = 'EMI1' and DOCNO = @p0", GetText(control, "TextBox8")), [Is].EqualTo(""))
        ' A material lot without a warehouse is requisitioned too.
        NewDocument(control, "EMI1")
        CheckIn(control, "E001", "202410040001")
        PickLots(control, "RQ000001", "RQ000001")
        Click(control, "Button12")
        Click(control, "Button6")
        Assert.That(Messages, [Is].EqualTo({"Saved."}), "a material lot without a warehouse")
        ' WAREHOUSEID comes back empty between the pipes, and LOT repeats the material lot number.
        Assert.That(Scalar("select M_LOTNO || '|' || WAREHOUSEID || '|' || LOT || '|' || QTY from SR_REQUISIT_D where M_LOTNO = 'SUBRQ01'"), [Is].EqualTo("SUBRQ01||SUBRQ01|2"))
        ' SUBRQ02, the lot's second material, is requisitioned for 1, leaving WIP 9.
        Assert.That(Scalar("select OUTQTY || '|' || WIP from SR_WH_S where M_LOTNO = 'SUBRQ02'"), [Is].EqualTo("1|9"))
    End Sub

    <Test>
    Public Sub Job08_Edit_LoadsTheDocumentAndSaveReversesIt()
        control = Open()
        ' Edit mode loads an existing document by doc type plus a number typed into TextBox8
        ' followed by Enter.
        Click(control, "Button2")
        Pick(control, "ComboBox1", "EMT1")
        ' A document not found gives its connection back: one in the pool is enough for two tries.
        Module1.wipcon_site = ConnectionString & "Max Pool Size=1;Connect Timeout=2;"
        TypeEnter(control, "TextBox8", "209901019999")
        TypeEnter(control, "TextBox8", "209901019999")
        Module1.wipcon_site = ConnectionString
        Assert.That(Messages, [Is].EqualTo({"Document not found; it may have been deleted."}))
        TypeEnter(control, "TextBox8", "202411010001")
        ' Loading a stored document raises no message.
        Assert.That(Messages, [Is].Empty)
        ' The date, operator, operator name and memo come from the stored document.
        Assert.That({GetText(control, "TextBox71"), GetText(control, "TextBox5"), GetText(control, "TextBox55"), GetText(control, "TextBox7")}, [Is].EqualTo({"20241101", "E001", "Operator One", "edit me"}))
        Dim lots As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid1")
        Dim wafers As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid2")
        ' The caption row plus one lot; the wafer grid below has its caption row plus two wafers.
        Assert.That(lots.Rows.Count, [Is].EqualTo(2))
        Assert.That({Cell(lots, 1, "Run NO"), Cell(lots, 1, "Move Out Process No"), Cell(lots, 1, "Out Qty")}, [Is].EqualTo({"ED000001", "0020", "40"}))
        Assert.That(wafers.Rows.Count, [Is].EqualTo(3))
        Assert.That(Cell(wafers, 2, "Wafer ID") & " " & Cell(wafers, 2, "Move Out Process ID"), [Is].EqualTo("ED000001W02 EP-GRW"))
        Assert.That(Part(Of TextBox)(control, "TextBox5").ReadOnly, [Is].False)
        ' The memo again holds an apostrophe, so quoting is checked on the update path too.
        SetText(control, "TextBox7", "edit me, O'Neil")
        Click(control, "Button6")
        Assert.That(Messages, [Is].EqualTo({"Saved."}))
        Assert.Multiple(Sub()
                            ' Saving the edit undoes the stored move: step 0010 returns to In 40,
                            ' Out 0 and WIP 40, with its move-out doc and time emptied.
                            Assert.That(Scalar("select INQTY || '|' || OUTQTY || '|' || WIP || '|' || MOVEOUT_DOC || '|' || MOVEOUT_TIME from EPI_WIP_RUNNO_S where RUNNO = 'ED000001' and PROCESS_NO = '0010'"), [Is].EqualTo("40|0|40||"))
                            ' Step 0020 gives back everything the move put in.
                            Assert.That(Scalar("select INQTY || '|' || WIP || '|' || MOVEIN_DOC from EPI_WIP_RUNNO_S where RUNNO = 'ED000001' and PROCESS_NO = '0020'"), [Is].EqualTo("0|0|"))
                            Assert.That(Scalar("select OUTQTY || '|' || WIP from EPI_WIP_WAFERID_S where WAFERID = 'ED000001W01' and PROCESS_NO = '0010'"), [Is].EqualTo("0|20"))
                            Assert.That(Scalar("select INQTY || '|' || WIP from EPI_WIP_WAFERID_S where WAFERID = 'ED000001W01' and PROCESS_NO = '0020'"), [Is].EqualTo("0|0"))
                            ' The document's wafer detail rows are removed.
                            Assert.That(Scalar("select count(*) from EPI_MOVEINOUT_WAFERID_D where DOCTYPE = 'EMT1' and DOCNO = '202411010001'"), [Is].EqualTo(0))
                            ' USERID becomes the current user, and the memo keeps the typed text
                            ' followed by a fixed suffix and today's date.
                            Assert.That(Scalar("select USERID || '|' || OPID || '|' || MEMO from EPI_MOVEINOUT_M where DOCTYPE = 'EMT1' and DOCNO = '202411010001'"), [Is].EqualTo("demo|E001|edit me, O'Neil-取消投料:" & Today()))
                        End Sub)
    End Sub

    <Test>
    Public Sub Job09_Cancel_ReturnsToIdle()
        control = Open()
        NewDocument(control, "EMT1")
        Click(control, "Button5")
        ' Cancel returns the mode flag to idle.
        Assert.That(control.fflag(3), [Is].EqualTo("A"))
        Assert.That(Part(Of Button)(control, "Button1").Enabled And Not Part(Of Button)(control, "Button6").Enabled, [Is].True)
        ' The doc type box is locked and the operator box is made read-only again.
        Assert.That(Part(Of ComboBox)(control, "ComboBox1").Enabled, [Is].False)
        Assert.That(Part(Of TextBox)(control, "TextBox5").ReadOnly, [Is].True)
        ' Query opens Panel6. Each cancel button sits on its own tab, so that tab is shown before
        ' the click.
        For Each cancel As String In {"Button25", "Button27"}
            Click(control, "Button3")
            Assert.That(Part(Of Panel)(control, "Panel6").Visible, [Is].True)
            ShowTab(control, If(cancel = "Button25", "TabPage3", "TabPage4"))
            Click(control, cancel)
            Assert.That(Part(Of Panel)(control, "Panel6").Visible, [Is].False, cancel)
            ' Closing the query panel brings TabControl1 back.
            Assert.That(Part(Of TabControl)(control, "TabControl1").Visible, [Is].True, cancel)
        Next
        ' The doc type picked before the Cancel can be picked again.
        NewDocument(control, "EMT1")
        Assert.That(GetText(control, "ComboBox1"), [Is].EqualTo("EMT1,EPI Transfer,D2"))
    End Sub

    <Test>
    Public Sub Job10_Query_FindsDocumentsAndOpensOne()
        control = Open()
        Click(control, "Button3")
        ' The field list offers document columns as well as wafer columns.
        Assert.That(Items("ComboBox10"), Does.Contain("DOCNO").And.Contain("Wafer_INQTY"))
        SetText(control, "TextBox61", "202410200001")
        Click(control, "Button28")
        Dim found As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid3")
        ' Searching by doc number gives the caption row plus three rows, and switches to TabPage2.
        Assert.That(found.Rows.Count, [Is].EqualTo(4))
        Assert.That(Part(Of TabControl)(control, "TabControl1").SelectedTab.Name, [Is].EqualTo("TabPage2"))
        Click(control, "Button3")
        ShowTab(control, "TabPage4")
        Pick(control, "ComboBox10", "RUNNO")
        Pick(control, "ComboBox9", "=")
        SetText(control, "TextBox59", "QY000002")
        Click(control, "Button30")
        ' Button30 builds the clause from field, operator and value, with a leading space and the
        ' value quoted.
        Assert.That(GetText(control, "TextBox60"), [Is].EqualTo(" where RUNNO = 'QY000002'"))
        Click(control, "Button26")
        ' The caption row plus the single match.
        Assert.That(found.Rows.Count, [Is].EqualTo(2))
        Assert.That(Cell(found, 1, "WAFERID"), [Is].EqualTo("QY000002W01"))
        ' Clicking a DOCNO cell opens that row's document on TabPage1, with its doc type, number
        ' and lots.
        ClickCell(found, 1, "DOCNO")
        Assert.That(GetText(control, "ComboBox1"), [Is].EqualTo("EMI2,EPI Move In (no requisition),D1"))
        Assert.That(GetText(control, "TextBox8"), [Is].EqualTo("202410200001"))
        Assert.That(Cell(Grid(control, "C1FlexGrid1"), 2, "Run NO"), [Is].EqualTo("QY000002"))
        Assert.That(Part(Of TabControl)(control, "TabControl1").SelectedTab.Name, [Is].EqualTo("TabPage1"))
    End Sub

    <Test>
    Public Sub Job11_ToExcel_WritesTheQueryRows()
        control = Open()
        Click(control, "Button3")
        SetText(control, "TextBox61", "202410200001")
        Click(control, "Button28")
        ' On Unix "c:/..." is not rooted, so Path.Combine places it under the current directory.
        ' The file name joins "hello", Today() and "demo".
        Dim file As String = IO.Path.Combine(Environment.CurrentDirectory, "c:/exportexcel/hello" & Today() & "demo.xls")
        ' Deleting first means the existence check can only pass on a file written by this click.
        IO.File.Delete(file)
        Try
            Click(control, "Button24")
        Catch ex As ComponentModel.Win32Exception
            ' Then opened: Mono 6.8's Process.Start can't hand a document to xdg-open (see README).
        End Try
        Assert.That(IO.File.Exists(file), [Is].True, file)
        Using stream As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sheet As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheetAt(0)
            Assert.That(sheet.SheetName, [Is].EqualTo("data"))
            ' LastRowNum is zero-based: row 0 for captions and rows 1 to 3 for data, matching the
            ' four grid rows of the same search.
            Assert.That(sheet.LastRowNum, [Is].EqualTo(3))
            Assert.That(sheet.GetRow(0).GetCell(1).ToString(), [Is].EqualTo("DOCNO"))
            Assert.That(sheet.GetRow(3).GetCell(1).ToString(), [Is].EqualTo("202410200001"))
            ' Cell 1 holds the doc number and cell 9 the wafer ID in each data row.
            Assert.That(sheet.GetRow(3).GetCell(9).ToString(), [Is].EqualTo("QY000002W01"))
        End Using
    End Sub

    <Test>
    Public Sub Job12_AutoAdjust_PutsTheLineGroupsLotsInTheMoveGrid()
        control = Open()
        NewDocument(control, "EMI2")
        ' Button32 opens the Auto Adjust panel, Panel5.
        Click(control, "Button32")
        Assert.That(Part(Of Panel)(control, "Panel5").Visible, [Is].True)
        TypeEnter(control, "TextBox32", "E002")
        ' Looking up E002 fills the operator's name and shift N.
        Assert.That(GetText(control, "TextBox33") & " " & GetText(control, "ComboBox16"), [Is].EqualTo("Operator Two N"))
        SetText(control, "TextBox45", "202410310001")
        SetText(control, "TextBox44", "202410310001")
        ' A first search followed by Button35 leaves ticks that the second search must not keep,
        ' as checked below.
        Click(control, "Button36")
        Click(control, "Button35")
        SetText(control, "TextBox45", "202401150001")
        SetText(control, "TextBox44", "202401150001")
        Click(control, "Button36")
        Dim found As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid7")
        ' The caption row plus two lots for M/O 202401150001.
        Assert.That(found.Rows.Count, [Is].EqualTo(3))
        Assert.That({found.GetData(1, 0), found.GetData(2, 0)}, [Is].EqualTo({False, False}), "the ticks of the search before")
        Assert.That(Cell(found, 1, "Run NO") & " " & Cell(found, 1, "Move In Process No") & " " & Cell(found, 1, "Orginal WIP"), [Is].EqualTo("EA240001 0010 80"))
        Click(control, "Button35")
        ' Button34 carries the ticked lots into the move grid with the panel's operator and M/O,
        ' then hides the panel.
        Click(control, "Button34")
        Assert.That(Part(Of Panel)(control, "Panel5").Visible, [Is].False)
        Dim lots As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid1")
        Assert.That(Cell(lots, 2, "Run NO") & " " & Cell(lots, 2, "Move In Process ID") & " " & Cell(lots, 2, "M/O Doc No"), [Is].EqualTo("EA240002 EP-CLN 202401150001"))
        Assert.That(lots.GetData(2, 0), [Is].EqualTo(True))
        Assert.That(GetText(control, "TextBox5") & " " & GetText(control, "TextBox55"), [Is].EqualTo("E002 Operator Two"))
        Click(control, "Button32")
        ' Button33 closes the panel without carrying anything over.
        Click(control, "Button33")
        Assert.That(Part(Of Panel)(control, "Panel5").Visible, [Is].False)
        Assert.That(Part(Of TabControl)(control, "TabControl1").Visible, [Is].True)
    End Sub

    <Test>
    Public Sub Job13_AutoCheckInTransAndCheckOut()
        control = Open()
        Dim lots As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid1")
        ' Auto Check In: the operator and the M/O go into the document.
        NewDocument(control, "EMI2")
        Click(control, "Button7")
        Assert.That(Part(Of Panel)(control, "Panel1").Visible, [Is].True)
        TypeEnter(control, "TextBox6", "E002")
        Assert.That(GetText(control, "TextBox12"), [Is].EqualTo("Operator Two"))
        Pick(control, "ComboBox4", "MO01")
        SetText(control, "TextBox14", "202401150001")
        ' Button14 applies the panel's operator and M/O to the document.
        Click(control, "Button14")
        Assert.That({GetText(control, "TextBox5"), GetText(control, "TextBox55"), GetText(control, "TextBox43")}, [Is].EqualTo({"E002", "Operator Two", "MO01-202401150001"}))
        Click(control, "Button7")
        ' Reopening the panel and clicking Button15 hides it again.
        Click(control, "Button15")
        Assert.That(Part(Of Panel)(control, "Panel1").Visible, [Is].False)
        ' Auto Trans: lots at the chosen process, moving to their next step.
        Click(control, "Button5")
        NewDocument(control, "EMT1")
        Click(control, "Button8")
        Assert.That(Part(Of Panel)(control, "Panel2").Visible, [Is].True)
        TypeEnter(control, "TextBox21", "E001")
        TypeEnter(control, "TextBox23", "EP-CLN")
        ' Looking up the operator and the process ID fills both names.
        Assert.That(GetText(control, "TextBox22") & " " & GetText(control, "TextBox24"), [Is].EqualTo("Operator One Pre-clean"))
        Pick(control, "ComboBox7", "EP-CLN")
        Click(control, "Button16")
        Dim trans As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid4")
        ' FindRow must land below the caption row for the lot to count as found.
        Dim row As Integer = FindRow(trans, "Run NO", "EA240001")
        Assert.That(row, [Is].GreaterThan(0))
        ' EA240001 moves from 0010 to its next step, 0020 (EP-GRW), with WIP 80.
        Assert.That(Cell(trans, row, "Move In Process No") & " " & Cell(trans, row, "Move Out Process No") & " " & Cell(trans, row, "Move Out Process ID") & " " & Cell(trans, row, "Orginal WIP"), [Is].EqualTo("0010 0020 EP-GRW 80"))
        Click(control, "Button17")
        ' The picked rows reach the move grid with the panel's operator.
        Click(control, "Button18")
        row = FindRow(lots, "Run NO", "EA240001")
        Assert.That(row, [Is].GreaterThan(0))
        Assert.That(Cell(lots, row, "Move Out Process No") & " " & Cell(lots, row, "Move Out ProcessID"), [Is].EqualTo("0020 EP-GRW"))
        Assert.That(GetText(control, "TextBox5"), [Is].EqualTo("E001"))
        ' Auto Check Out: lots at the chosen process move out of it.
        Click(control, "Button5")
        NewDocument(control, "EMO1")
        Click(control, "Button9")
        Assert.That(Part(Of Panel)(control, "Panel3").Visible, [Is].True)
        TypeEnter(control, "TextBox28", "E001")
        TypeEnter(control, "TextBox18", "EP-GRW")
        Assert.That(GetText(control, "TextBox29") & " " & GetText(control, "TextBox25"), [Is].EqualTo("Operator One Epi growth"))
        Pick(control, "ComboBox13", "EP-GRW")
        Click(control, "Button20")
        Dim checkOut As C1.Win.C1FlexGrid.C1FlexGrid = Grid(control, "C1FlexGrid5")
        row = FindRow(checkOut, "Run NO", "RF000001")
        Assert.That(row, [Is].GreaterThan(0))
        ' RF000001 is at 0020 with WIP 40, so it moves out of that step.
        Assert.That(Cell(checkOut, row, "Move Out Process No") & " " & Cell(checkOut, row, "Orginal WIP"), [Is].EqualTo("0020 40"))
        Click(control, "Button23")
        Click(control, "Button22")
        row = FindRow(lots, "Run NO", "RF000001")
        Assert.That(row, [Is].GreaterThan(0))
        Assert.That(Cell(lots, row, "Move Out ProcessID"), [Is].EqualTo("EP-GRW"))
        Click(control, "Button9")
        ' Reopening the panel and clicking Button21 closes it.
        Click(control, "Button21")
        Assert.That(Part(Of Panel)(control, "Panel3").Visible, [Is].False)
    End Sub

    <Test>
    Public Sub Job14_OperatorLookupDatePickAndHints()
        control = Open()
        Click(control, "Button1")
        TypeEnter(control, "TextBox5", "E002")
        ' The operator lookup on the document fills the name and shift N.
        Assert.That(GetText(control, "TextBox55") & " " & GetText(control, "ComboBox2"), [Is].EqualTo("Operator Two N"))
        Click(control, "Button29")
        Dim calendar As MonthCalendar = Part(Of MonthCalendar)(control, "MonthCalendar1")
        Assert.That(calendar.Visible, [Is].True)
        ' Picking 5 March 2024 writes it as yyyyMMdd and hides the calendar.
        Raise(calendar, "OnDateSelected", New DateRangeEventArgs(New Date(2024, 3, 5), New Date(2024, 3, 5)))
        Assert.That(GetText(control, "TextBox71"), [Is].EqualTo("20240305"))
        Assert.That(calendar.Visible, [Is].False)
        Dim hint As Label = Part(Of Label)(control, "Label60")
        Raise(Part(Of Button)(control, "Button7"), "OnMouseHover", EventArgs.Empty)
        ' Hovering over Button7 shows Label60 with its hint text, and leaving the button hides it.
        Assert.That(hint.Visible, [Is].True)
        Assert.That(hint.Text, [Is].EqualTo("Auto Check In"))
        Raise(Part(Of Button)(control, "Button7"), "OnMouseLeave", EventArgs.Empty)
        Assert.That(hint.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub Job15_Print_PrintsTheQueryRows()
        control = Open()
        Click(control, "Button3")
        SetText(control, "TextBox61", "202410200001")
        Click(control, "Button28")
        ' cups-pdf, the default printer, writes each job to a new PDF in ~/PDF/; other runs may print too.
        Dim folder As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        ' Returns an empty array while the folder is missing, so the snapshot works before
        ' cups-pdf has ever written there.
        Dim pdfs As Func(Of String()) = Function() If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf"), New String() {})
        ' Files already present before the print; only files outside this set count as printed.
        Dim before As String() = pdfs()
        Click(control, "Button10")
        Dim printed As String = Nothing
        Dim waited As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' Polls every 200 ms for up to 20 seconds for a file new since the snapshot, taking the
        ' most recently written one.
        While printed Is Nothing AndAlso waited.Elapsed.TotalSeconds < 20
            Threading.Thread.Sleep(200)
            printed = pdfs().Except(before).OrderByDescending(Function(f) IO.File.GetLastWriteTimeUtc(f)).FirstOrDefault()
        End While
        Assert.That(printed, [Is].Not.Null, "no new PDF in " & folder)
        ' Starts at -1, which no length equals, so the loop samples at least once. It ends when
        ' two readings 500 ms apart agree or the shared stopwatch passes 30 seconds.
        Dim size As Long = -1
        While size <> New IO.FileInfo(printed).Length AndAlso waited.Elapsed.TotalSeconds < 30
            size = New IO.FileInfo(printed).Length
            Threading.Thread.Sleep(500)
        End While
        ' -raw keeps each drawn string whole (the layout modes space out the small glyphs).
        Dim reader As New Diagnostics.ProcessStartInfo("pdftotext", "-raw """ & printed & """ -")
        ' Output can only be redirected when UseShellExecute is False; the "-" argument makes
        ' pdftotext write to standard output.
        reader.UseShellExecute = False
        reader.RedirectStandardOutput = True
        Dim content As String
        Using text As Diagnostics.Process = Diagnostics.Process.Start(reader)
            ' All output is read before WaitForExit, so a full pipe cannot leave pdftotext blocked
            ' while the test waits for it.
            content = text.StandardOutput.ReadToEnd()
            text.WaitForExit()
        End Using
        ' The printout must hold the caption, the doc number, both lots' wafers and the memo text.
        Assert.That(content, Does.Contain("DOCNO").And.Contain("202410200001").And.Contain("QY000001W02").And.Contain("QY000002W01").And.Contain("query one"))
    End Sub
End Class
