''' <summary>Functions &gt; Compare Data, and the summary rules it rests on.</summary>
Public Class CompareTests

    ''' <summary>
    ''' Both files share sixty ids and differ in a few records. The panes must line up row for row,
    ''' with a blank filler wherever a file lacks a record. Cleanse must write only file 2's records
    ''' that file 1 lacks. FL2 Special is ticked as the form opens, so 400 is keyed by its first
    ''' byte: 400_01 is in both files and 400_02 is in file 2 only.
    ''' </summary>
    <Fact>
    Public Sub CompareLinesUpBothSummariesAndCleanseKeepsFile2RowsThatDiffer()
        ' Sixty ids that both files share fill more rows than a pane shows, so the panes scroll.
        Dim common = Enumerable.Range(&H500, 60).Select(Function(id) "5000," & Hex(id) & ",false,2,8,00,00,00,00,00,00,00,00")
        ' The shared rows come first in the file with a later stamp than the rest, yet the panes
        ' list ids in sorted order, so file order does not decide row order.
        Dim file1 = NewLog("c1.csv", common.Concat({
            "1000,0B8,false,2,8,00,00,00,00,0C,80,09,00",
            "2000,400,false,2,8,01,00,00,00,00,00,00,00",
            "3000,490,false,2,8,00,00,00,00,00,12,C0,00",
            "4000,4D2,false,2,8,00,00,05,03,15,09,07,00"}).ToArray())
        ' Against file 1, file 2 adds 220, 300 and a second 400 selector, lacks 490, and changes
        ' 4D2's last byte from 00 to 01.
        Dim file2 = NewLog("c2.csv", common.Concat({
            "1000,0B8,false,2,8,00,00,00,00,0C,80,09,00",
            "1500,220,false,2,8,00,11,00,00,00,00,22,00",
            "1700,300,false,2,8,01,00,00,00,00,00,00,00",
            "2000,400,false,2,8,01,00,00,00,00,00,00,00",
            "2500,400,false,2,8,02,33,00,00,00,00,00,00",
            "4000,4D2,false,2,8,00,00,05,03,15,09,07,01"}).ToArray())
        OnUi(Sub()
                 Dim compare = CompareFromMenu(file1, file2)
                 Raise(compare, "btnCleanse_Click")

                 ' Fillers survive this filter because they are padded to the width of a data row,
                 ' as the length check below requires; indexes then count fillers too.
                 Dim pane1 = compare.rtxtCompareFilename1.Lines.Where(Function(l) l <> "").ToArray()
                 Dim pane2 = compare.rtxtCompareFilename2.Lines.Where(Function(l) l <> "").ToArray()
                 ' Each id takes one row in both panes: pane 1 has fillers for 220, 300 and
                 ' 400_02, and pane 2 has one for 490.
                 Assert.Equal({"0B8", "", "", "400_01", "", "490", "4D2", "500"}, pane1.Take(8).Select(AddressOf RowId))
                 Assert.Equal({"0B8", "220", "300", "400_01", "400_02", "", "4D2", "500"}, pane2.Take(8).Select(AddressOf RowId))
                 ' The last shared id is 0x500 + 59 = 0x53B, so the sixty shared rows follow 4D2
                 ' to the end.
                 Assert.Equal("53B", RowId(pane1.Last()))
                 Assert.Equal(pane1.Select(Function(l) l.Length), pane2.Select(Function(l) l.Length))
                 ' Row 6 is 4D2 in both panes, and its last byte column shows 00 on the left and
                 ' 01 on the right.
                 Assert.Contains("   00   |", pane1(6))
                 Assert.Contains("   01   |", pane2(6))

                 ' A second compare in the same form shows the same rows, not the first's as well.
                 RaiseAndAnswerOpenFile(compare, "btnCompareFilename2_Click", file2)
                 Raise(compare, "btnCompare_Click")
                 Assert.Equal(pane1, compare.rtxtCompareFilename1.Lines.Where(Function(l) l <> ""))
                 Assert.Equal(pane2, compare.rtxtCompareFilename2.Lines.Where(Function(l) l <> ""))
             End Sub)

        ' 300 is only in file 2, with the bytes of file 1's next record: it is kept too.
        Dim cleansed = File.ReadAllLines(file2.Substring(0, file2.Length - 3) & "_Cleansed.CSV")
        ' The cleansed name is file 2's path with its last three characters replaced by
        ' "_Cleansed.CSV", so c2.csv gives c2._Cleansed.CSV. After the header, 1500 and 1700 are
        ' ids file 1 lacks, 2500 is a selector it lacks, and 4000 is a 4D2 whose byte differs.
        ' 1000, 2000 and the shared rows match file 1 and are dropped.
        Assert.Equal({"Time Stamp", "1500", "1700", "2500", "4000"}, cleansed.Select(Function(l) l.Split(","c)(0)))
    End Sub

    ''' <summary>5A5 is an id that only file 2 holds, and it sorts after file 1's last.</summary>
    Private Shared Function TwoLogsWithAnIdOnlyFile2Holds() As String()
        ' File A alone holds 3E9, and 490 differs in its last byte (00 against 05). B alone holds
        ' 2F0 and 5A5.
        Return {NewLog("A.csv",
            "100,0B8,false,1,8,00,00,00,00,0C,80,09,00",
            "110,1D0,false,2,8,11,22,33,44,55,66,77,88",
            "120,3E9,false,2,8,01,02,03,04,05,06,07,08",
            "130,405,false,2,8,1A,00,10,20,30,40,50,60",
            "150,490,false,2,8,00,00,C2,10,00,27,10,00"),
            NewLog("B.csv",
            "100,0B8,false,1,8,00,00,00,00,0C,80,09,00",
            "110,1D0,false,2,8,11,22,33,44,55,66,77,88",
            "120,405,false,2,8,1A,00,10,20,30,40,50,60",
            "140,490,false,2,8,00,00,C2,10,00,27,10,05",
            "150,2F0,false,2,8,01,01,01,01,01,01,01,01",
            "160,5A5,false,2,8,AA,BB,CC,DD,EE,FF,11,22")}
    End Function

    ''' <summary>
    ''' With FL2 Special unticked, Cleanse after a second Compare still writes 490's changed row,
    ''' 2F0, and 5A5, whose id sorts past every id of file A.
    ''' </summary>
    <Fact>
    Public Sub ASecondCompareCleanseKeepsFile2RowsOfAnIdOnlyItHolds()
        Dim logs = TwoLogsWithAnIdOnlyFile2Holds()
        OnUi(Sub()
                 Dim compare = CompareFromMenu(logs(0), logs(1))
                 compare.cbxFL2Special.Checked = False
                 Raise(compare, "btnCompare_Click")
                 Raise(compare, "btnCleanse_Click")
             End Sub)
        Dim cleansed = File.ReadAllLines(logs(1).Substring(0, logs(1).Length - 3) & "_Cleansed.CSV")
        Assert.Equal({"Time Stamp", "140", "150", "160"}, cleansed.Select(Function(l) l.Split(","c)(0)))
    End Sub

    ''' <summary>
    ''' Answering the file dialog with Nothing stands for Cancel. A compare already done must not
    ''' leave Cleanse usable once file 2's pick is cancelled.
    ''' </summary>
    <Fact>
    Public Sub ACancelledPickAfterCompareDisablesCleanse()
        Dim logs = TwoLogsWithAnIdOnlyFile2Holds()
        OnUi(Sub()
                 Dim compare = CompareFromMenu(logs(0), logs(1))
                 Assert.True(compare.btnCleanse.Enabled)
                 RaiseAndAnswerOpenFile(compare, "btnCompareFilename2_Click", Nothing)
                 Assert.False(compare.btnCleanse.Enabled)
             End Sub)
    End Sub

    ''' <summary>Opens Compare Data from the main window's menu as a new form, picks both logs in
    ''' its file dialogs and presses Compare (FL2 Special is ticked as the form opens).</summary>
    Private Shared Function CompareFromMenu(file1 As String, file2 As String) As frmCompare
        ' Disposing the form first makes the menu click open a fresh Compare form, free of an
        ' earlier test's picks and rows.
        Forms.frmCompare.Dispose()
        Raise(Forms.frmAnalysis, "CompareDataToolStripMenuItem_Click")
        Dim compare = Forms.frmCompare
        RaiseAndAnswerOpenFile(compare, "btnCompareFilename1_Click", file1)
        RaiseAndAnswerOpenFile(compare, "btnCompareFilename2_Click", file2)
        Raise(compare, "btnCompare_Click")
        Return compare
    End Function

    ''' <summary>The lowest id/bus in one file only (either file), and an id of file 1 that sorts
    ''' after file 2's last: each id shows once, on a row of its own, against a filler where its
    ''' file lacks it.</summary>
    <Theory>
    <InlineData("010 0B8 4D2", "0B8 4D2")>
    <InlineData("0B8 4D2", "010 0B8 4D2")>
    <InlineData("0B8 4D2 7E0", "0B8 4D2")>
    Public Sub AnIdThatOneFileLacksShowsOnceAgainstAFiller(ids1 As String, ids2 As String)
        Dim idList1 = ids1.Split(" "c), idList2 = ids2.Split(" "c)
        Dim rowsOf = Function(ids As String()) ids.Select(Function(id) "1000," & id & ",false,2,8,00,00,00,00,0C,80,09,00").ToArray()
        Dim file1 = NewLog("one.csv", rowsOf(idList1))
        Dim file2 = NewLog("two.csv", rowsOf(idList2))
        ' Ordinal order puts digits before letters, so 010 sorts ahead of 0B8 and 7E0 sorts after
        ' 4D2. This is the row order both panes must follow.
        Dim allIds = idList1.Union(idList2).OrderBy(Function(id) id, StringComparer.Ordinal).ToArray()
        OnUi(Sub()
                 Dim compare = CompareFromMenu(file1, file2)
                 Dim pane1 = compare.rtxtCompareFilename1.Lines.Where(Function(l) l <> "").ToArray()
                 Dim pane2 = compare.rtxtCompareFilename2.Lines.Where(Function(l) l <> "").ToArray()
                 Assert.Equal(allIds.Select(Function(id) If(idList1.Contains(id), id, "")), pane1.Select(AddressOf RowId))
                 Assert.Equal(allIds.Select(Function(id) If(idList2.Contains(id), id, "")), pane2.Select(AddressOf RowId))
                 Assert.Equal(pane1.Select(Function(l) l.Length), pane2.Select(Function(l) l.Length))
             End Sub)
    End Sub

    ''' <summary>A pane row is "|bus|id|..."; a row that its file lacks is a blank filler.</summary>
    Private Shared Function RowId(row As String) As String
        ' Splitting "|2|0B8|..." on the bar gives an empty first cell, then the bus, then the id
        ' at index 2. A filler splits into too few cells and yields an empty id.
        Dim cells = row.Split("|"c)
        Return If(cells.Length > 3, cells(2).Trim(), "")
    End Function

    ''' <summary>
    ''' Runs the summary over a one-off log into the first results array, with pane 1 as its output.
    ''' It returns the entries ahead of the first whose ID is "1000".
    ''' </summary>
    Private Shared Function Summarise(fl2Special As Boolean, ParamArray rows As String()) As GlobalVariables.ANALYSIS_RESULTS()
        Dim log = NewLog("summary.csv", rows)
        Dim results As GlobalVariables.ANALYSIS_RESULTS() = Nothing
        OnUi(Sub()
                 Forms.frmCompare.AnalyseData(GlobalVariables.myAnalysisResults1, log, fl2Special, Forms.frmCompare.rtxtCompareFilename1)
                 results = GlobalVariables.myAnalysisResults1.TakeWhile(Function(r) r.ID <> "1000").ToArray()
             End Sub)
        Return results
    End Function

    <Fact>
    Public Sub SummaryKeepsEveryIdAndBusSorted()
        Dim summary = Summarise(False,
            "1,4D2,false,2,8,00,00,00,00,00,00,00,00",
            "2,0B8,false,2,8,00,00,00,00,00,00,00,00",
            "3,490,false,2,8,00,00,00,00,00,00,00,00",
            "4,4C0,false,2,8,00,00,00,00,00,00,00,00",
            "5,460,false,2,8,00,00,00,00,00,00,00,00",
            "6,4C0,false,1,8,00,00,00,00,00,00,00,00")
        ' The file lists 4D2 first and has 4C0 on two buses, apart from each other. The summary
        ' holds each id and bus once, sorted by id and then by bus.
        Assert.Equal({"0B8 2", "460 2", "490 2", "4C0 1", "4C0 2", "4D2 2"}, summary.Select(Function(r) r.ID & " " & r.Bus))
    End Sub

    ''' <summary>
    ''' Distinct values of a byte are listed in ascending order, joined by "/", up to three. A
    ''' repeat adds nothing, so 1A 05 FF 1A still lists three. Past three distinct values a mark
    ''' replaces the list: four rows give "+", five give "++", and six or seven give "*".
    ''' </summary>
    <Theory>
    <InlineData("1A", "1A")>
    <InlineData("1A 05", "05/1A")>
    <InlineData("1A 05 0C", "05/0C/1A")>
    <InlineData("1A 05 FF 1A", "05/1A/FF")>
    <InlineData("1A 05 FF 30", "+")>
    <InlineData("1A 05 FF 30 1A", "++")>
    <InlineData("1A 05 FF 30 1A 1A", "*")>
    <InlineData("1A 05 FF 30 1A 1A 1A", "*")>
    Public Sub ByteSummaryListsUpToThreeValuesThenMarksMore(values As String, expected As String)
        ' The row index doubles as the stamp, and the varied column is the first data byte, which
        ' the summary reports as D0.
        Dim rows = values.Split(" "c).Select(Function(d0, i) i & ",0B8,false,2,8," & d0 & ",00,00,00,00,00,00,00").ToArray()
        Assert.Equal(expected, Summarise(False, rows).Single().D0)
    End Sub

    <Theory>
    <InlineData("400", True, "400_1A")>
    <InlineData("401", True, "401_1A")>
    <InlineData("405", True, "405_1A")>
    <InlineData("407", True, "407_1A")>
    <InlineData("4EC", True, "4EC_05")>
    <InlineData("4EC", False, "4EC")>
    <InlineData("4D2", True, "4D2")>
    Public Sub FL2SpecialKeysIdsByTheirSelectorByte(id As String, fl2Special As Boolean, expected As String)
        ' With FL2 Special, 400, 401, 405 and 407 get their first byte (1A) appended, and 4EC gets
        ' its second (05). 4D2, and 4EC with the box unticked, keep the bare id.
        Assert.Equal(expected, Summarise(fl2Special, "1," & id & ",false,2,8,1A,05,00,00,00,00,00,00").Single().ID)
    End Sub
End Class
