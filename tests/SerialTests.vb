Imports System.Text.RegularExpressions

''' <summary>
''' COM Recorder and Serial Output, talking to the CAN sniffer stand-in
''' (stubs/sniffer.sh) on /dev/ttyUSB0, with the recorder's save folder under the working folder.
''' </summary>
Public Class SerialTests
    ''' <summary>
    ''' Absolute folder where the recorder's dated logs and the Button1 test's files are looked for;
    ''' RecordedLogs and the Button1 test create it if it is missing.
    ''' </summary>
    Private Const SaveFolder = "C:/Users/Operator/source/repos/canDrive2/save"

    ''' <summary>
    ''' Three rows in the header's column order: timestamp, hex ID, Extended written as false, bus,
    ''' length 8 and eight hex bytes.
    ''' </summary>
    Private Shared ReadOnly SnifferLines As String() = {
        "000012345,0B8,false,0,8,00,00,00,00,0C,80,09,00",
        "000012400,4D2,false,1,8,00,00,05,03,15,09,07,00",
        "000012500,490,false,1,8,00,00,00,00,00,12,C0,00"}

    ''' <summary>Runs body, given the capture file, while the stand-in sends these lines.</summary>
    Private Shared Sub WithSniffer(lines As String(), body As Action(Of String))
        ' NewLog is used here only for its fresh, unique folder, because WriteAllLines replaces
        ' its header-plus-blank-row content with just the given lines.
        Dim linesPath = NewLog("sniffer.txt")
        File.WriteAllLines(linesPath, lines)
        ' The capture sits beside the lines file, so sniffer.txt gives sniffer.capture in the same
        ' fresh folder.
        Dim capture = Path.ChangeExtension(linesPath, ".capture")
        ' The repository root is taken as four folders above the test binaries' folder, where
        ' stubs/sniffer.sh is expected.
        Dim repo = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Using sniffer = Process.Start(New ProcessStartInfo("bash", String.Format("""{0}/stubs/sniffer.sh"" ""{1}"" ""{2}""", repo, linesPath, capture)) With {.UseShellExecute = False})
            Try
                Dim waited = Stopwatch.StartNew()
                While Not File.Exists("/dev/ttyUSB0") AndAlso waited.ElapsedMilliseconds < 10000
                    Threading.Thread.Sleep(100)
                End While
                body(capture)
            Finally
                ' Sends SIGTERM through kill rather than the SIGKILL that Process.Kill sends on
                ' Unix, so the script gets a signal it can handle, then waits up to 10 seconds for
                ' it to exit.
                Process.Start("kill", "-TERM " & sniffer.Id).WaitForExit()
                sniffer.WaitForExit(10000)
            End Try
        End Using
    End Sub

    Private Shared Function RecordedLogs() As String()
        Directory.CreateDirectory(SaveFolder)
        ' Only names of 8 digits, underscore, 6 digits and .CSV count, so NewFile.CSV and "Brecks
        ' and Back.CSV" from the Button1 test never look like recordings.
        Return Directory.GetFiles(SaveFolder, "*.CSV").Where(Function(f) Regex.IsMatch(Path.GetFileName(f), "^\d{8}_\d{6}\.CSV$")).ToArray()
    End Function

    ''' <summary>Picks the stand-in's port in COM Recorder and presses Record; onTick is the user meanwhile.</summary>
    Private Shared Sub Record(lines As String(), interval As Integer, onTick As Action(Of Timer, frmComRecorder))
        ' A Windows Forms timer ticks only when the UI thread's message loop runs, so onTick can
        ' act only while btnRecord_Click, still on the call stack, lets messages through.
        WithSniffer(lines, Sub(capture) OnUi(Sub()
                                                Dim recorder = Forms.frmComRecorder
                                                recorder.comboComPorts.Text = "/dev/ttyUSB0"
                                                Using user As New Timer With {.Interval = interval}
                                                    AddHandler user.Tick, Sub() onTick(user, recorder)
                                                    user.Start()
                                                    Raise(recorder, "btnRecord_Click")
                                                End Using
                                                ' Checked after the Record handler has returned,
                                                ' whichever way the recording ended.
                                                Assert.Equal("Stopped", recorder.lblRecordingStatus.Text)
                                            End Sub))
    End Sub

    <Fact>
    Public Sub RecorderSavesTheSnifferLinesUnderTheHeader()
        Dim before = RecordedLogs()
        ' On the first tick after 1.5 seconds, a second press of Record while the first is still
        ' running is what ends the recording.
        Record(SnifferLines, 1500, Sub(user, recorder)
                                       user.Stop()
                                       Raise(recorder, "btnRecord_Click")
                                   End Sub)

        ' Single throws unless exactly one new dated log appeared during this test.
        Dim lines = File.ReadAllLines(RecordedLogs().Except(before).Single())
        Assert.Equal("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8", lines(0))
        ' With only three distinct sniffer lines, more than ten lines in all means lines were
        ' recorded more than once.
        Assert.True(lines.Length > 10)
        ' Every data row must equal one sniffer line character for character.
        Assert.All(lines.Skip(1), Sub(l) Assert.Contains(l, SnifferLines))
    End Sub

    ''' <summary>A line without the sniffer's format, or no line at all within the port's timeout.</summary>
    <Theory>
    <InlineData("000012345,0B8,0,0,8,00,00,00,00,0C,80,09,00")>
    <InlineData("")>
    Public Sub RecorderRefusesLinesWithoutTheSnifferFormat(line As String)
        Dim before = RecordedLogs()
        Dim statusDuringMessage As String = Nothing
        ' The empty case sends no line at all, giving the port-timeout path; the other case has 0
        ' where the sniffer writes false.
        Record(If(line = "", {}, {line}), 200,
               Sub(user, recorder)
                   ' Ticks every 200 ms do nothing until the program's message box is open.
                   Dim box = MessageBoxShown()
                   If box Is Nothing Then Exit Sub
                   user.Stop()
                   ' Read while the box is still open, because Record later asserts the label has
                   ' become Stopped.
                   statusDuringMessage = recorder.lblRecordingStatus.Text
                   box.Close()
               End Sub)

        Assert.Equal("Data Error...", statusDuringMessage)
        ' Equal compares the arrays element by element, so any new dated log fails the test.
        Assert.Equal(before, RecordedLogs())
    End Sub

    ''' <summary>Whether this process still holds the stand-in's port open.</summary>
    Private Shared Function HoldsThePort() As Boolean
        ' find follows this process's descriptor links and prints any that resolve to the port
        ' device, so any output means it is still open.
        Dim info As New ProcessStartInfo("find", "-L /proc/" & Process.GetCurrentProcess().Id & "/fd -samefile /dev/ttyUSB0") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using check = Process.Start(info)
            Dim found = check.StandardOutput.ReadToEnd()
            check.WaitForExit()
            Return found <> ""
        End Using
    End Function

    ''' <summary>Serial Output is ticked while the replay waits for its second row; the port is
    ''' closed again when the replay ends.</summary>
    <Fact>
    Public Sub SerialOutputWritesEachReplayedRowInDecimal()
        ' Each row ends with CR, NUL, LF; the ID is written in decimal, so 4C0 becomes 1216 and
        ' 0B8 becomes 184.
        Dim expected = "300000,1216,0,1,8,0,0,0,0,6,0,16,0" & vbCr & vbNullChar & vbLf &
                       "300001,184,0,2,8,0,0,0,0,12,128,9,0" & vbCr & vbNullChar & vbLf
        Dim written = ""
        Dim heldAfterPlay = True
        WithSniffer(SnifferLines, Sub(capture)
                                      OnUi(Sub()
                                               Dim main = Forms.frmAnalysis
                                               ' Setting fileName directly skips the open-file
                                               ' dialog.
                                               SetField(main, "fileName", NewLog("out.csv",
                                                   "1000,0B8,false,2,8,00,00,00,00,0C,80,09,00",
                                                   "300000,4C0,false,1,8,00,00,00,00,06,00,10,00",
                                                   "300001,0B8,false,2,8,00,00,00,00,0C,80,09,00"))
                                               ' Unchecked at the start, so the first row at 1000
                                               ' is replayed without output and only the two later
                                               ' rows are expected.
                                               main.chkSerialOutput.Checked = False
                                               main.chkRealTime.Checked = True
                                               main.cboComPorts.Text = "/dev/ttyUSB0"
                                               Using user As New Timer With {.Interval = 50}
                                                   AddHandler user.Tick, Sub()
                                                                             ' A nonzero myCAN_Counter is the sign that the first
                                                                             ' row has been replayed.
                                                                             If GlobalVariables.myCAN_Counter = 0 Then Exit Sub
                                                                             user.Stop()
                                                                             main.chkSerialOutput.Checked = True
                                                                         End Sub
                                                   user.Start()
                                                   Raise(main, "picPlayButton_Click")
                                               End Using
                                               ' Checked after the play handler returns but before
                                               ' Serial Output is unticked, so unticking cannot be
                                               ' what closes the port.
                                               heldAfterPlay = HoldsThePort()
                                               main.chkSerialOutput.Checked = False
                                           End Sub)
                                      Dim waited = Stopwatch.StartNew()
                                      Do
                                          Threading.Thread.Sleep(100)
                                          written = If(File.Exists(capture), File.ReadAllText(capture), "")
                                      Loop Until written.Length >= expected.Length OrElse waited.ElapsedMilliseconds > 5000
                                  End Sub)
        Assert.Equal(expected, written)
        Assert.False(heldAfterPlay, "The replay closes the port when it ends")
    End Sub

    <Fact>
    Public Sub Button1CopiesBrecksAndBackLineByLine()
        Directory.CreateDirectory(SaveFolder)
        ' Rows are separated and ended by CR only.
        File.WriteAllText(Path.Combine(SaveFolder, "Brecks and Back.CSV"), String.Join(vbCr, SnifferLines) & vbCr)
        OnUi(Sub() Raise(Forms.frmComRecorder, "Button1_Click"))
        ' The copy must hold the same three lines, each ended with Environment.NewLine.
        Assert.Equal(String.Join(Environment.NewLine, SnifferLines) & Environment.NewLine, File.ReadAllText(Path.Combine(SaveFolder, "NewFile.CSV")))
    End Sub
End Class
