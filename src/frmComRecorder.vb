Imports System.IO
Imports System.IO.Ports

Public Class frmComRecorder
    Private myCom As SerialPort = Nothing
    Private recordingStatus As Boolean = False
    Private Incoming As String = Nothing

    Private Sub frmComRecorder_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'Get all COM ports
        GetSerialPortNames()

        'Disable Record Button while no COM port is selected
        Do
            If comboComPorts.Text = "Select COM" Then
                btnRecord.Enabled = False
            Else
                btnRecord.Enabled = True
            End If
            ' This loop has no exit, so pending events are handled only here.
            Application.DoEvents()
        Loop
    End Sub

    Private Sub GetSerialPortNames()
        For Each port As String In My.Computer.Ports.SerialPortNames()
            comboComPorts.Items.Add(port)
        Next
    End Sub

    Private Sub OpenComPort()
        myCom = My.Computer.Ports.OpenSerialPort(comboComPorts.Text)
        myCom.ReadTimeout = 1000
        myCom.BaudRate = 2000000
        myCom.Parity = Parity.None
        myCom.DataBits = 8
        myCom.StopBits = StopBits.One
    End Sub

    ''' <summary>
    ''' The next line from the sniffer, or Nothing when none arrives within ReadTimeout (1000 ms).
    ''' </summary>
    Private Function ReadComLine() As String
        Try
            Return myCom.ReadLine()
        Catch ex As TimeoutException
            Return Nothing
        End Try
    End Function

    Private Sub CloseComPort()
        If (myCom.IsOpen) Then
            myCom.Close()
        End If
    End Sub

    ''' <summary>
    ''' Three lines are checked. formatOK ends True if any of them has "false" at characters
    ''' 15 to 19, and logging runs only when it is True.
    ''' </summary>
    Private Sub ReadComToFile()
        'Check if right protocol is being sent by the CAN sniffer
        Dim formatOK As Boolean = False
        Dim OutFormatOK As Byte = 0
        Dim RepeatCheck As Integer = 1
        Dim index1 As UShort
        Do
            ' A device that sends nothing ends the check, and the Data Error branch reports it.
            Incoming = ReadComLine()
            If Incoming Is Nothing Then Exit Do
            OutFormatOK = 0
            index1 = 0
            For Each chr As Char In Incoming
                index1 += 1
                ' index1 counts from 1, so these are zero-based positions 14 to 18.
                If (index1 = 15) And (chr = "f") Then
                    OutFormatOK += 1
                ElseIf (index1 = 16) And (chr = "a") Then
                    OutFormatOK += 1
                ElseIf (index1 = 17) And (chr = "l") Then
                    OutFormatOK += 1
                ElseIf (index1 = 18) And (chr = "s") Then
                    OutFormatOK += 1
                ElseIf (index1 = 19) And (chr = "e") Then
                    OutFormatOK += 1
                End If
            Next
            If (OutFormatOK = 5) Then
                formatOK = True
            End If
            RepeatCheck += 1
        Loop While (RepeatCheck < 4)


        'Variables for logging data
        Dim logFileName As String = ""
        Dim file As StreamWriter
        Dim index As Integer
        Dim CAN0count As UInt32 = 0
        Dim CAN1count As UInt32 = 0
        Dim watch As New Stopwatch


        If formatOK Then

            'Get logfile name        
            logFileName = Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00") & "_" & Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00") & ".CSV"
            file = New StreamWriter("C:\Users\Operator\source\repos\canDrive2\save\" & logFileName)
            ' The log and the port are closed however the recording ends.
            Try
                file.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)

                'Repeat the loop until recording button is pushed 
                For index = 1 To 10
                    Incoming = ReadComLine()
                Next
                watch.Start()
                Do
                    Incoming = ReadComLine()
                    If Incoming Is Nothing Then

                    Else
                        ' ReadLine drops the line ending, so it is put back to keep one message per
                        ' CSV line.
                        Incoming += vbLf
                        ' The 21st character is the bus number. A shorter line counts on neither bus.
                        If Mid(Incoming, 21, 1) = "0" Then
                            CAN0count += 1
                        ElseIf Mid(Incoming, 21, 1) = "1" Then
                            CAN1count += 1
                        End If
                        file.Write(Incoming)
                        ' Lets a Stop click flip recordingStatus so this loop can end.
                        Application.DoEvents()
                    End If

                    If watch.Elapsed.TotalSeconds >= 1 Then
                        ' ProgressBar Maximum is the default 100, so a busier bus shows full. For
                        ' example, 4500 CAN0 messages in a second give Int(99.9) = 99, and about 1126
                        ' CAN1 messages give 99.
                        pbCan0.Value = Math.Min(100, Int(0.0222000000222 * CAN0count))
                        pbCan1.Value = Math.Min(100, Int(0.0888 * CAN1count))
                        ' Counts are reset each second, so the bars show messages per second.
                        CAN0count = 0
                        CAN1count = 0
                        watch.Restart()
                        Application.DoEvents()
                    End If
                Loop While recordingStatus = True
            Finally
                file.Close()
                CloseComPort()
            End Try
        Else
            lblRecordingStatus.Text = "Data Error..."
            lblRecordingStatus.BackColor = Color.Red
            lblRecordingStatus.ForeColor = Color.Yellow
            MsgBox("Data Format Error..." & vbNewLine & "Output Format LED should be OFF !!", MsgBoxStyle.Critical, Title:="ERROR")
            CloseComPort()

            ' Toggles recordingStatus back to False. This runs after the message box closes, so
            ' the label is reset to "Stopped" in black on white.
            btnRecord_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
        CloseComPort()
    End Sub

    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click
        recordingStatus = Not (recordingStatus)
        lblRecordingStatus.BackColor = Color.White
        lblRecordingStatus.ForeColor = Color.Black
        If recordingStatus = True Then
            'Recording begins
            lblRecordingStatus.Text = "Recording..."
            btnRecord.Text = "Stop"
            OpenComPort()
            ' Does not return until recording stops. Later clicks come in through DoEvents.
            ReadComToFile()
        Else
            'Recording stops
            lblRecordingStatus.Text = "Stopped"
            btnRecord.Text = "Record"
            pbCan0.Value = 0
            pbCan1.Value = 0
        End If
    End Sub

    Private Sub frmComRecorder_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'If exit button is clicked when Recording Status is TRUE, click the Button essentially to STOP
        If recordingStatus = True Then btnRecord_Click(ActiveForm, EventArgs.Empty)
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ActiveForm.Close()
    End Sub

    Private Sub temp_AddvbLFtoFile()
        'Load an old file and add a vbLF. Dev Purposes. Don't use.
        Dim directLine As String = Nothing
        Dim file As StreamWriter
        file = New StreamWriter("C:\Users\Operator\source\repos\canDrive2\save\NewFile.CSV")
        Dim file2 As StreamReader
        file2 = New StreamReader("C:\Users\Operator\source\repos\canDrive2\save\Brecks and Back.CSV")

        Do Until file2.EndOfStream
            directLine = file2.ReadLine()
            file.WriteLine(directLine)
            Application.DoEvents()
        Loop

        file.Close()
        file2.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        temp_AddvbLFtoFile()
    End Sub
End Class
