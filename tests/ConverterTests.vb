''' <summary>Point in Time and the five converters, each on a small log of its own.</summary>
Public Class ConverterTests

    ''' <summary>The rows of a written log after its header line, which must be the sniffer's.</summary>
    Private Shared Function Rows(logPath As String) As String()
        ' A written log must open with the sniffer's header; only the rows after it are returned
        ' for comparison.
        Dim lines = File.ReadAllLines(logPath)
        Assert.Equal("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8", lines(0))
        Return lines.Skip(1).ToArray()
    End Function

    Private Shared Function Ids(logPath As String) As String()
        Return Rows(logPath).Select(Function(l) l.Split(","c)(1)).ToArray()
    End Function

    ''' <summary>
    ''' Drops the four characters of ".csv" and appends the suffix, so pit.csv with " bus 2.TXT"
    ''' gives "pit bus 2.TXT".
    ''' </summary>
    Private Shared Function Beside(input As String, suffix As String) As String
        Return input.Substring(0, input.Length - 4) & suffix
    End Function

    ''' <summary>
    ''' The first 4D2 frames carrying the entered date and time are at 200 and 400. The one at 600
    ''' differs in its last byte and closes the run, so 700 is left out even though it matches
    ''' again.
    ''' </summary>
    <Fact>
    Public Sub PointInTimeFindsTheFirstRunOf4D2FramesWithThatClock()
        Dim log = NewLog("pit.csv",
            "100,0B8,false,2,8,00,00,00,00,0C,80,09,00",
            "150,0B8,false,2,2,0C,80,,,,,,",
            "200,4D2,false,2,8,00,00,15,03,05,09,07,00",
            "300,490,false,2,8,00,00,00,00,00,12,C0,00",
            "400,4D2,false,2,8,00,00,15,03,05,09,07,00",
            "500,0B8,false,2,8,00,00,00,00,0C,80,09,00",
            "600,4D2,false,2,8,00,00,15,03,05,09,07,01",
            "700,4D2,false,2,8,00,00,15,03,05,09,07,00")
        OnUi(Sub()
                 Dim finder = Forms.frmPointInTime
                 ' The log path goes straight into the form's field, so no file dialog is
                 ' involved.
                 SetField(finder, "mainFileName", log)
                 finder.txtDate.Text = "05/03/2021"
                 finder.txtTime.Text = "09:07:00"
                 Raise(finder, "btnFind_Click")
                 ' Counting data rows from 0, 200 is row 2 and 600 is row 6, and 4 is their
                 ' difference. The selection takes every row between them, whatever its id.
                 Assert.Equal("Start:2 to 6 = 4", finder.lblStatusOfSelection.Text)
                 Assert.Equal({"200", "300", "400", "500", "600"}, finder.txtSelection.Lines.Where(Function(l) l <> "").Select(Function(l) l.Split(","c)(0)))
                 Assert.Equal("200,4D2,false,2,8,00,00,15,03,05,09,07,00", finder.txtSelection.Lines(0))
             End Sub)
    End Sub

    ''' <summary>Each converter run a second time, on a log of microsecond stamps past Int32 with a
    ''' short frame and a row whose byte is not hex: the short frame's missing bytes are 00, not the
    ''' first run's; the bad row is reported and skipped; the file pick is closed while it runs.</summary>
    <Theory>
    <InlineData("frmSeparateBuses", "btnSeparate_Click", "btnSeparate", " bus 2.TXT", 2)>
    <InlineData("frmRemoveID", "btnConvert_Click", "btnConvert", " with 4D2 removed.TXT", 2)>
    <InlineData("frmConvertFL2SpecialIDs", "btnConvert_Click", "btnConvert", " FL2 Replaced.TXT", 2)>
    <InlineData("frmConvertFL2SpecialAndCleanse", "btnConvert_Click", "btnConvert", " FL2 Optimized.TXT", 2)>
    <InlineData("frmConvertBuses", "btnConvert_Click", "btnConvert", " New Bus Numbers.TXT", 3)>
    Public Sub ASecondRunWritesOnlyItsOwnRows(formName As String, handler As String, buttonName As String, suffix As String, bus As Integer)
        ' The first run, on a full eight-byte frame, leaves byte values behind that must not reach
        ' the second run's short frame.
        Dim first = NewLog("first.csv", "1,0B8,false,2,8,11,22,33,44,55,66,77,88")
        ' 3000000000 exceeds Int32.MaxValue (2147483647) and must come out unchanged. ZZ is not
        ' hex, so that row is the one reported and skipped.
        Dim second = NewLog("second.csv",
            "3000000000,0B8,false,2,2,AA,BB,,,,,,",
            "3000000001,0B8,false,2,8,ZZ,00,00,00,00,00,00,00")
        Dim messages = 0
        Dim pickOpenDuringRun = False
        OnUi(Sub()
                 ' The form is fetched by name from Forms, and its controls through non-public
                 ' instance properties, so one body serves all five converters.
                 Dim form = Forms.GetType().GetProperty(formName).GetValue(Forms)
                 Dim prop = Function(name As String) form.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
                 ' Remove ID needs an id. With 4D2 named, the 0B8 row lands in the kept file.
                 If formName = "frmRemoveID" Then prop("txtID").Text = "4D2"
                 SetField(form, "inputFile", first)
                 Raise(form, handler)
                 SetField(form, "inputFile", second)
                 ' A Windows Forms timer ticks on the UI thread, so these ticks run only while the
                 ' converter pumps messages, as a shown message box does. Each tick closes any box
                 ' it finds and notes whether the file pick was enabled at that moment.
                 Using user As New Timer With {.Interval = 50}
                     AddHandler user.Tick, Sub()
                                               Dim box = MessageBoxShown()
                                               If box Is Nothing Then Exit Sub
                                               messages += 1
                                               pickOpenDuringRun = pickOpenDuringRun Or CType(prop("btnSelectInputFile"), Button).Enabled
                                               box.Close()
                                           End Sub
                     user.Start()
                     Raise(form, handler)
                 End Using
                 ' After the run, the action button reads Done and the file pick is usable again.
                 Assert.Equal("Done", CType(prop(buttonName), Button).Text)
                 Assert.True(CType(prop("btnSelectInputFile"), Button).Enabled)
             End Sub)
        ' The one good row keeps its stamp and gets the form's bus number, which is 3 where buses
        ' are raised by one. Its six missing bytes are written as 00.
        Assert.Equal({"3000000000,0B8,false," & bus & ",2,AA,BB,00,00,00,00,00,00"}, Rows(Beside(second, suffix)))
        ' Only the ZZ row raises a message.
        Assert.Equal(1, messages)
        Assert.False(pickOpenDuringRun, "The file pick is closed while the run goes on")
    End Sub

    ''' <summary>
    ''' An empty D1 box is not a hex filter, so the run must show a message and write no output
    ''' file.
    ''' </summary>
    <Fact>
    Public Sub RemoveIdRefusesAByteFilterThatIsNotHex()
        Dim log = NewLog("filter.csv", "1,4D2,false,2,8,00,00,05,03,15,09,07,00")
        Dim refused = False
        OnUi(Sub()
                 Dim remover = Forms.frmRemoveID
                 SetField(remover, "inputFile", log)
                 remover.txtID.Text = "4D2"
                 remover.txtD1.Text = ""
                 Using user As New Timer With {.Interval = 50}
                     AddHandler user.Tick, Sub()
                                               Dim box = MessageBoxShown()
                                               If box Is Nothing Then Exit Sub
                                               refused = True
                                               box.Close()
                                           End Sub
                     user.Start()
                     Raise(remover, "btnConvert_Click")
                 End Using
                 ' With a valid wildcard back in D1, the refused run must not have left the button
                 ' reading Busy.
                 remover.txtD1.Text = "??"
                 Assert.NotEqual("Busy", remover.btnConvert.Text)
             End Sub)
        Assert.True(refused)
        Assert.False(File.Exists(Beside(log, " with 4D2 removed.TXT")))
    End Sub

    ''' <summary>
    ''' One file is written for each bus that appears, named after the bus. With no bus 0 rows,
    ''' there is no bus 0 file.
    ''' </summary>
    <Fact>
    Public Sub SeparateBusesWritesOneLogABus()
        Dim log = NewLog("sep.csv",
            "1,0B8,false,2,8,00,00,00,00,0C,80,09,00",
            "2,250,false,1,8,00,00,00,FF,00,00,00,00",
            "3,4D2,false,2,8,00,00,05,03,15,09,07,00")
        OnUi(Sub()
                 SetField(Forms.frmSeparateBuses, "inputFile", log)
                 Raise(Forms.frmSeparateBuses, "btnSeparate_Click")
             End Sub)
        Assert.Equal({"1,0B8,false,2,8,00,00,00,00,0C,80,09,00", "3,4D2,false,2,8,00,00,05,03,15,09,07,00"}, Rows(Beside(log, " bus 2.TXT")))
        Assert.Equal({"2,250,false,1,8,00,00,00,FF,00,00,00,00"}, Rows(Beside(log, " bus 1.TXT")))
        Assert.False(File.Exists(Beside(log, " bus 0.TXT")))
    End Sub

    ''' <summary>
    ''' ?? matches any D0, so all three 4D2 rows go to the 4D2-only file. 01 matches rows 3 and 4
    ''' only, so row 2 (D0 00) stays with 0B8 in the kept file.
    ''' </summary>
    <Theory>
    <InlineData("??", "1", "2,3,4")>
    <InlineData("01", "1,2", "3,4")>
    Public Sub RemoveIdSplitsTheRowsThatMatchTheIdAndBytes(d0 As String, kept As String, removed As String)
        Dim log = NewLog("rem.csv",
            "1,0B8,false,2,8,01,00,00,00,0C,80,09,00",
            "2,4D2,false,2,8,00,00,05,03,15,09,07,00",
            "3,4D2,false,2,8,01,00,05,03,15,09,07,00",
            "4,4D2,false,2,8,01,00,05,03,15,09,07,01")
        OnUi(Sub()
                 Dim remover = Forms.frmRemoveID
                 SetField(remover, "inputFile", log)
                 remover.txtID.Text = "4D2"
                 remover.txtD0.Text = d0
                 Raise(remover, "btnConvert_Click")
                 Assert.Equal(kept.Split(","c), Rows(Beside(log, " with 4D2 removed.TXT")).Select(Function(l) l.Split(","c)(0)))
                 Assert.Equal(removed.Split(","c), Rows(Beside(log, " 4D2 only.TXT")).Select(Function(l) l.Split(","c)(0)))
             End Sub)
    End Sub

    ''' <summary>
    ''' Covers the ids the FL2 conversion treats specially, including 405 with three selectors and
    ''' 4C0 on bus 1. The plain 0B8 must pass unchanged.
    ''' </summary>
    Private Shared ReadOnly SpecialIds As String() = {
        "1,400,false,2,8,1A,05,00,00,00,00,00,00",
        "2,401,false,2,8,1A,05,00,00,00,00,00,00",
        "3,405,false,2,8,01,05,00,00,00,00,00,00",
        "4,405,false,2,8,02,05,00,00,00,00,00,00",
        "5,405,false,2,8,03,05,00,00,00,00,00,00",
        "6,407,false,2,8,1A,05,00,00,00,00,00,00",
        "7,4EC,false,2,8,1A,05,00,00,00,00,00,00",
        "8,496,false,2,8,1A,05,00,00,00,00,00,00",
        "9,4C0,false,1,8,1A,05,00,00,00,00,00,00",
        "10,501,false,2,8,1A,05,00,00,00,00,00,00",
        "11,511,false,2,8,1A,05,00,00,00,00,00,00",
        "12,0B8,false,2,8,1A,05,00,00,00,00,00,00"}

    <Fact>
    Public Sub KeepUnchangedDataGivesSpecialIdsTheirSelectorByte()
        Dim log = NewLog("keep.csv", SpecialIds)
        OnUi(Sub()
                 SetField(Forms.frmConvertFL2SpecialIDs, "inputFile", log)
                 Raise(Forms.frmConvertFL2SpecialIDs, "btnConvert_Click")
             End Sub)
        ' Selector ids become the four-digit id, then the selector byte, then 02 on bus 2. For
        ' example, 400 with D0 1A gives 04001A02, while 4EC takes D1 and gives 04EC0502. 496, 4C0,
        ' 501 and 511 get FFF and the bus digit, as in 04C0FFF1 on bus 1.
        Assert.Equal({"04001A02", "04011A02", "04050102", "04050202", "04050302", "04071A02", "04EC0502",
                      "0496FFF2", "04C0FFF1", "0501FFF2", "0511FFF2", "0B8"}, Ids(Beside(log, " FL2 Replaced.TXT")))
    End Sub

    <Fact>
    Public Sub CleanseUnchangedDataDropsSpecialIdsButTwo405Selectors()
        Dim log = NewLog("cleanse.csv", SpecialIds)
        OnUi(Sub()
                 SetField(Forms.frmConvertFL2SpecialAndCleanse, "inputFile", log)
                 Raise(Forms.frmConvertFL2SpecialAndCleanse, "btnConvert_Click")
             End Sub)
        ' Cleanse drops the 400, 401, 407 and 4EC rows and 405 with selector 03. It keeps 405 with
        ' selectors 01 and 02 and every FFF id.
        Assert.Equal({"04050102", "04050202", "0496FFF2", "04C0FFF1", "0501FFF2", "0511FFF2", "0B8"}, Ids(Beside(log, " FL2 Optimized.TXT")))
    End Sub

    <Fact>
    Public Sub ConvertBusesRaisesEachBusByOne()
        Dim log = NewLog("bus.csv",
            "1,0B8,false,0,8,00,00,00,00,0C,80,09,00",
            "2,250,false,1,8,00,00,00,FF,00,00,00,00")
        OnUi(Sub()
                 SetField(Forms.frmConvertBuses, "inputFile", log)
                 Raise(Forms.frmConvertBuses, "btnConvert_Click")
             End Sub)
        ' Bus 0 becomes 1 and bus 1 becomes 2; every other column stays as it was.
        Assert.Equal({"1,0B8,false,1,8,00,00,00,00,0C,80,09,00", "2,250,false,2,8,00,00,00,FF,00,00,00,00"}, Rows(Beside(log, " New Bus Numbers.TXT")))
    End Sub

    ''' <summary>Compare, Point in Time and four converters: a cancelled "..." pick leaves no file, so the button that reads it is disabled.</summary>
    <Theory>
    <InlineData("frmSeparateBuses", "btnSelectInputFile_Click", "btnSeparate")>
    <InlineData("frmRemoveID", "btnSelectInputFile_Click", "btnConvert")>
    <InlineData("frmConvertFL2SpecialIDs", "btnSelectInputFile_Click", "btnConvert")>
    <InlineData("frmConvertBuses", "btnSelectInputFile_Click", "btnConvert")>
    <InlineData("frmCompare", "btnCompareFilename2_Click", "btnCompare")>
    <InlineData("frmPointInTime", "btnSelectFile_Click", "btnFind")>
    Public Sub ACancelledFilePickDisablesTheButtonThatReadsTheFile(formName As String, pick As String, buttonName As String)
        ' Pick, cancel, pick again: the button follows the latest answer. Compare gets file 1
        ' first, so only file 2's pick governs its button.
        Dim log = NewLog("pick.csv", "1,0B8,false,2,8,00,00,00,00,0C,80,09,00")
        OnUi(Sub()
                 Dim form = Forms.GetType().GetProperty(formName).GetValue(Forms)
                 Dim button As Button = form.GetType().GetProperty(buttonName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
                 If formName = "frmCompare" Then RaiseAndAnswerOpenFile(form, "btnCompareFilename1_Click", log)
                 RaiseAndAnswerOpenFile(form, pick, log)
                 Assert.True(button.Enabled)
                 RaiseAndAnswerOpenFile(form, pick, Nothing)
                 Assert.False(button.Enabled)
                 RaiseAndAnswerOpenFile(form, pick, log)
                 Assert.True(button.Enabled)
             End Sub)
    End Sub
End Class
