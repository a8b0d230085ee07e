''' <summary>The main window opens a log and replays it into its dashboard.</summary>
Public Class ReplayTests

    ''' <summary>
    ''' Choosing a log puts its path in both the title and the fileName field, and Cancel empties
    ''' both.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub FileOpenPutsTheChosenPathInTheTitleAndCancelClearsIt(choose As Boolean)
        Dim log = NewLog("open.csv", "1000,460,false,1,8,00,00,00,00,00,00,00,03")
        OnUi(Sub()
                 Dim main = Forms.frmAnalysis
                 RaiseAndAnswerOpenFile(main, "OpenToolStripMenuItem_Click", If(choose, log, Nothing))
                 Assert.Equal(If(choose, log, ""), main.Text)
                 Assert.Equal(If(choose, log, ""), Field(main, "fileName"))
                 ' Play replays the chosen log; after Cancel there is nothing to play.
                 GlobalVariables.myCAN_Counter = 0
                 Raise(main, "picPlayButton_Click")
                 Raise(main, "picStopButton_Click")
                 ' The one-row log moves the counter to 1; after Cancel it keeps the 0 it was
                 ' reset to.
                 Assert.Equal(If(choose, 1, 0), GlobalVariables.myCAN_Counter)
             End Sub)
    End Sub

    ''' <summary>
    ''' Ten frames on both buses are replayed twice with Real Time ticked. The scroller, dashboard
    ''' and lists are checked after the second replay.
    ''' </summary>
    <Fact>
    Public Sub PlayDecodesHighAndMediumSpeedFramesAndListsNewIds()
        OnUi(Sub()
                 Dim main = Forms.frmAnalysis
                 SetField(main, "fileName", NewLog("drive.csv",
                     "1000,460,false,1,8,00,00,00,00,00,00,00,03",
                     "50000,4C0,false,1,8,00,00,00,00,06,00,10,00",
                     "100000,0B8,false,2,8,00,00,00,00,0C,80,09,00",
                     "150000,490,false,2,8,00,00,00,00,00,12,C0,00",
                     "200000,4D4,false,2,8,01,2C,00,00,00,00,4C,B3",
                     "250000,4D2,false,2,8,00,00,05,03,15,09,07,00",
                     "260000,115,false,1,8,00,00,00,00,00,00,00,00",
                     "270000,117,false,1,8,00,00,FF,FF,00,00,00,00",
                     "300000,777,false,2,8,01,02,03,04,05,06,07,08",
                     "350000,123,false,1,2,AA,BB,,,,,,"))
                 main.chkRealTime.Checked = True
                 main.txtUnexpectedDataChanges.Clear()
                 ' An earlier replay of a longer log left bytes in the short frame's slot.
                 GlobalVariables.myCAN_Data(9).can_D7 = &HEE
                 ' The replay must overwrite slot 9's D7 with 00, since the short frame at 350000
                 ' carries only two bytes.
                 Raise(main, "picPlayButton_Click")
                 Raise(main, "picStopButton_Click")
                 ' Only the second replay is timed. Its stamps span 1000 to 350000, and 280 ms is
                 ' the least the paced replay may take.
                 Dim watch = Stopwatch.StartNew()

                 Raise(main, "picPlayButton_Click")
                 Raise(main, "picStopButton_Click")

                 Assert.True(watch.ElapsedMilliseconds >= 280, "Real Time paces the rows by their stamps, the second replay too")
                 ' Ten lines, not twenty: the scroller shows the rows of one replay only.
                 Assert.Equal(10, main.txtScroller.Lines.Count(Function(l) l <> ""))
                 ' The short frame prints its stamp, id, extended flag 0, bus 1 and length 2, then
                 ' 00 for the six bytes it lacks.
                 Assert.Equal("350000 123 0 1 2 AA BB 00 00 00 00 00 00", main.txtScroller.Lines.Last(Function(l) l <> ""))
                 Assert.Equal(100, main.picAcceleratorGrey.Height)
                 Assert.Equal(0, main.picClutchGrey.Height)
                 Assert.Equal("Sand", main.valDrivingMode.Text)
                 Assert.Equal("2559 miles", main.valODOMiles.Text)
                 Assert.Equal("3200", main.valRPM.Text)
                 Assert.Equal("29", main.valMPH.Text)
                 ' From the 4D4 row, D0:D1 = 0x012C = 300, and 300/1.609 rounds to 186.5. D6:D7 =
                 ' 0x4CB3 sits 150 counts above 0x4C1D, half of 300, so the gauge reads 50.
                 Assert.Equal("186.5", main.ValDistEmpty.Text)
                 Assert.Equal(50, main.pbrFuelGauge.Value)
                 Assert.Equal("21/03/05 09:07:00", main.valDateTime.Text)
                 ' The list is cleared only before the first replay and ends with two identical
                 ' 777 lines, each stamp padded to ten digits.
                 Assert.Equal({"0000300000 777 0 2 8 01 02 03 04 05 06 07 08", "0000300000 777 0 2 8 01 02 03 04 05 06 07 08"},
                              main.txtUnexpectedDataChanges.Lines.Where(Function(l) l <> ""))
             End Sub)
    End Sub

    ''' <summary>
    ''' The counter is sampled each time the script moves on. One Forward click advances one row, a
    ''' second click one more, and the double-click 101 rows. Stop must come before row 1000.
    ''' </summary>
    <Fact>
    Public Sub PauseStepMultiStepAndStopHoldAndMoveTheReplay()
        ' A thousand rows 1000 apart keep the paced replay running long enough for the script to
        ' finish.
        Dim rows = Enumerable.Range(1, 1000).Select(Function(i) (i * 1000) & ",208,false,2,8,00,40,00,00,00,00,00,00").ToArray()
        Dim seen As New List(Of Integer)
        OnUi(Sub()
                 Dim main = Forms.frmAnalysis
                 SetField(main, "fileName", NewLog("long.csv", rows))
                 main.chkRealTime.Checked = True
                 Dim script As Action() = {
                     Sub() Raise(main, "picPauseButton_Click"),
                     Sub() Raise(main, "picForwardButton_Click"),
                     Sub() Raise(main, "picForwardButton_Click"),
                     Sub() Raise(main, "picForwardButton_DoubleClick"),
                     Sub() Raise(main, "picStopButton_Click")}
                 Dim stepNo = 0
                 Using user As New Timer With {.Interval = 40}
                     AddHandler user.Tick, Sub()
                                               ' After the first action, the script waits until the
                                               ' replay is back in pause mode, so each sample is
                                               ' taken while the replay is at rest.
                                               If stepNo > 0 AndAlso Not CBool(Field(main, "pauseMode")) Then Exit Sub
                                               If stepNo >= script.Length Then Exit Sub
                                               If stepNo > 0 Then seen.Add(GlobalVariables.myCAN_Counter)
                                               script(stepNo)()
                                               stepNo += 1
                                           End Sub
                     user.Start()
                     Raise(main, "picPlayButton_Click")
                 End Using
             End Sub)

        Assert.Equal(4, seen.Count)
        Assert.Equal(seen(0) + 1, seen(1))
        Assert.Equal(seen(1) + 1, seen(2))
        Assert.Equal(seen(2) + 101, seen(3))
        Assert.True(seen(3) < 1000, "Stop ends the replay before the end of the log")
    End Sub

    ''' <summary>Real Time goes on pacing the rows after a pause, also where one row was stepped
    ''' with Real Time unticked during the pause and Real Time was ticked again.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub RealTimePacesTheRowsAfterAPause(stepWithoutRealTime As Boolean)
        ' Ten rows 100000 apart. The replay is paused from the second row, optionally stepped one
        ' row with Real Time off, has Real Time ticked again, and is resumed with Play after 700
        ' ms.
        Dim rows = Enumerable.Range(1, 10).Select(Function(i) (i * 100000) & ",208,false,2,8,00,40,00,00,00,00,00,00").ToArray()
        Dim resumedAtRow = 0
        Dim sinceResume As Stopwatch = Nothing
        OnUi(Sub()
                 Dim main = Forms.frmAnalysis
                 SetField(main, "fileName", NewLog("paused.csv", rows))
                 main.chkRealTime.Checked = True
                 Dim phase = 0
                 Dim sincePause As Stopwatch = Nothing
                 Using user As New Timer With {.Interval = 20}
                     AddHandler user.Tick, Sub()
                                               If phase = 0 AndAlso GlobalVariables.myCAN_Counter >= 2 Then
                                                   Raise(main, "picPauseButton_Click")
                                                   sincePause = Stopwatch.StartNew()
                                                   phase = 1
                                               ElseIf phase = 1 AndAlso sincePause.ElapsedMilliseconds > 150 Then
                                                   If stepWithoutRealTime Then
                                                       main.chkRealTime.Checked = False
                                                       Raise(main, "picForwardButton_Click")
                                                   End If
                                                   phase = 2
                                               ElseIf phase = 2 AndAlso sincePause.ElapsedMilliseconds > 300 Then
                                                   main.chkRealTime.Checked = True
                                                   phase = 3
                                               ElseIf phase = 3 AndAlso sincePause.ElapsedMilliseconds > 700 Then
                                                   phase = 4
                                                   ' The counter at resume fixes how many rows remain
                                                   ' to be paced. For example, resuming at row 3 sets a
                                                   ' lower bound of (9 - 3) * 100 - 30 = 570 ms.
                                                   resumedAtRow = GlobalVariables.myCAN_Counter
                                                   sinceResume = Stopwatch.StartNew()
                                                   Raise(main, "picPlayButton_Click")
                                               End If
                                           End Sub
                     user.Start()
                     Raise(main, "picPlayButton_Click")
                 End Using
                 ' The replay must reach row 10 by the time Play returns.
                 Assert.Equal(10, GlobalVariables.myCAN_Counter)
             End Sub)
        ' The rows left after the resumed one are 100 ms apart.
        Assert.InRange(sinceResume.ElapsedMilliseconds, (9 - resumedAtRow) * 100 - 30, 5000)
    End Sub

    <Fact>
    Public Sub StopDuringARealTimeWaitEndsPlayAndTheNextPlayRunsToTheEnd()
        ' Rows 300000 apart put Play into a Real Time wait. The first tick, 150 ms in, presses
        ' Stop, which must end Play before a second tick fires.
        Dim rows = Enumerable.Range(1, 3).Select(Function(i) (i * 300000) & ",0B8,false,2,8,00,00,00,00,0C,80,09,00").ToArray()
        Dim waitOutlivedStop = False
        OnUi(Sub()
                 Dim main = Forms.frmAnalysis
                 SetField(main, "fileName", NewLog("paced.csv", rows))
                 main.chkRealTime.Checked = True
                 Dim ticks = 0
                 Using user As New Timer With {.Interval = 150}
                     AddHandler user.Tick, Sub()
                                               ticks += 1
                                               If ticks = 1 Then
                                                   Raise(main, "picStopButton_Click")
                                               Else
                                                   ' Still in Play's handler: unticking Real Time is the only other way out.
                                                   waitOutlivedStop = True
                                                   ' Unticking Real Time lets a wait that outlived Stop
                                                   ' end, so the test can finish and report it.
                                                   main.chkRealTime.Checked = False
                                               End If
                                           End Sub
                     user.Start()
                     Raise(main, "picPlayButton_Click")
                 End Using
                 Assert.False(waitOutlivedStop, "Stop ends the Real Time wait and with it Play")
                 main.chkRealTime.Checked = True
                 ' Blanking RPM shows that the next Play decodes the 0B8 rows again; 3200 matches
                 ' the drive test's 0B8 frame with the same bytes.
                 main.valRPM.Text = ""
                 Raise(main, "picPlayButton_Click")
                 Raise(main, "picStopButton_Click")
                 ' A fresh Play after Stop runs all three rows.
                 Assert.Equal(3, GlobalVariables.myCAN_Counter)
                 Assert.Equal("3200", main.valRPM.Text)
             End Sub)
    End Sub
End Class
