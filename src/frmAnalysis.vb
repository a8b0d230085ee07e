Public Class frmAnalysis

    ''' <summary>
    ''' Play reads this path unless File &gt; Open replaces it.
    ''' </summary>
    Dim fileName As String = "C:\Users\User\source\repos\canDrive\save\MS_Start_Car_and_Drive_From_Cold_to_Town_and_Back_Stop_Car_Formatted.csv"
    Dim sw As New Stopwatch
    Private Const ScreenUpdates = 10 'UPDATE SCREEN EVERY 10 CAN MESSAGES
    Private myScreenUpdateText As String = ""
    Private mySerialOutputText As String = ""
    ''' <summary>
    ''' The reader is kept as a field so Stop can close it.
    ''' </summary>
    Private MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser

    Dim playMode As Boolean = False
    Dim pauseMode As Boolean = False
    Dim stepForward As Boolean = False
    Dim stepMultiForward As Boolean = False
    Dim stepMultiForwardCounter As Byte = 0

    ''' <summary>
    ''' Ticks are drawn at 0, 31, 62, 94 and 125 px, the quarters of the 125 px gauge. They start 2
    ''' px above the 14 px bar and run 18 px. Drawing through CreateGraphics is not retained, so any
    ''' repaint of that area erases the ticks.
    ''' </summary>
    Public Sub frmAnalysis_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        'PAINT LINES IN FUEL GAUGE (called when form is visible)
        Dim formGraphics As Graphics = Me.CreateGraphics()
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
        Dim tmpLocationX As UInt16 = pbrFuelGauge.Location.X
        Dim tmpLocationY As UInt16 = pbrFuelGauge.Location.Y - 2
        formGraphics.DrawLine(myPen, tmpLocationX, tmpLocationY, tmpLocationX, tmpLocationY + 18)
        formGraphics.DrawLine(myPen, tmpLocationX + 31, tmpLocationY, tmpLocationX + 31, tmpLocationY + 18)
        formGraphics.DrawLine(myPen, tmpLocationX + 62, tmpLocationY, tmpLocationX + 62, tmpLocationY + 18)
        formGraphics.DrawLine(myPen, tmpLocationX + 94, tmpLocationY, tmpLocationX + 94, tmpLocationY + 18)
        formGraphics.DrawLine(myPen, tmpLocationX + 125, tmpLocationY, tmpLocationX + 125, tmpLocationY + 18)
        myPen.Dispose()
        formGraphics.Dispose()

        'POPULATE COM PORTS
        GetSerialPortNames()

    End Sub 'PAINT LINES IN FUEL GAUGE

    Private Sub frmAnalysis_ReadFile()
        GlobalVariables.myCAN_Counter = 0
        ' This records the pacing mode at start so a later toggle can be detected.
        Dim lastMessageWasRealTime As Boolean = chkRealTime.Checked
        MyReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName)
        Using (MyReader)
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited 'SET UP READER USING VB.NET
            MyReader.SetDelimiters(",")                                              'SET UP DELIMITER AS COMMA
            Dim currentRow As String()                                               'STORE CURRENT ROW ? (SINGLE LINE FROM LOG)
            myScreenUpdateText = ""                                                  'CLEAR SCREEN UPDATE TEXT.
            mySerialOutputText = ""

            'SETUP SERIAL OUT PORT
            Dim mySerialPort As System.IO.Ports.SerialPort
            If chkSerialOutput.Checked = True Then
                mySerialPort = My.Computer.Ports.OpenSerialPort(cboComPorts.Text)
                mySerialPort.BaudRate = 2000000
            End If

            'CLEAR BUFFER TO SAVE MEMORY
            GlobalVariables.myCAN_Counter = 0

            txtScroller.Clear()

            'START TIME STAMP
            sw.Restart()
            ' The restart makes elapsed time count from this run only.
            Dim LastMessageTimeStamp As Integer = 0
            Dim CurrentMessageTimeStamp As Integer = 0

            ' START READ LOOP
            While Not MyReader.EndOfData
                Try
                    'READ SINGLE ROW FROM LOG FILE
                    currentRow = MyReader.ReadFields
                    ' The header is detected only by the exact first field "Time Stamp".
                    If currentRow(0) = "Time Stamp" Then currentRow = MyReader.ReadFields
                    If currentRow Is Nothing Then Exit While
                    ' The slot is cleared first, so a byte that the row leaves empty reads 0.
                    GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter) = Nothing
                    Dim currentField As String = ""
                    Dim fieldCounter As Integer = 0
                    For Each currentField In currentRow
                        'SPLIT LINE INTO VARIABLES
                        Select Case fieldCounter
                            Case 0
                                GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_us = currentField
                                ' can_us is divided by 1000 into whole milliseconds with CInt
                                ' rounding. Example: "1234567" becomes 1235. Results above
                                ' Int32.MaxValue throw OverflowException.
                                CurrentMessageTimeStamp = CInt(currentField / 1000)
                                ' The first non-zero stamp becomes the log time that matches
                                ' stopwatch zero. A stamp of 0 leaves it unset, so the next row
                                ' seeds it.
                                If LastMessageTimeStamp = 0 Then LastMessageTimeStamp = CurrentMessageTimeStamp
                            Case 1
                                GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_ID = currentField
                            Case 2
                                ' Only lowercase "false" and "true" are mapped. Other text must
                                ' already be a number for CByte.
                                If currentField = "false" Then currentField = 0
                                If currentField = "true" Then currentField = 1
                                GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_RTR = CByte(currentField)
                            Case 3
                                GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_IDE = CByte(currentField)
                            Case 4
                                GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_DLC = CByte(currentField)
                                'DLC>8 ERROR HERE FOR HIGH SPEED!!??
                            Case 5
                                ' D0 has no empty check, so every row needs at least one data
                                ' byte. A hex value above FF throws in CByte.
                                GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D0 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 6
                                ' An empty byte field leaves the cleared slot's 0.
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D1 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 7
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D2 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 8
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 9
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D4 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 10
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D5 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 11
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6 = CByte(Convert.ToUInt16(currentField, 16))
                            Case 12
                                If currentField <> "" Then GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = CByte(Convert.ToUInt16(currentField, 16))
                            Case Else
                                ' Fields past D8, such as the empty one after a trailing comma,
                                ' are ignored.
                                Exit For
                        End Select
                        fieldCounter += 1
                    Next
                    'END FIELD LOOP

                    'WAIT TIMINGS (OTHERWISE TOO FAST)
                    If lastMessageWasRealTime <> chkRealTime.Checked Then
                        'MODE WAS CHANGED > SYNC TIMING TO NOW TO AVOID CLACKING !
                        lastMessageWasRealTime = chkRealTime.Checked
                        ' Toggling Real Time mid-file re-bases the offset on this message's stamp
                        ' instead of the first one, at the stopwatch's present time.
                        LastMessageTimeStamp = CurrentMessageTimeStamp - sw.ElapsedMilliseconds
                    End If
                    If chkRealTime.Checked = True Then
                        ' This waits until stopwatch time catches up with the message's offset
                        ' from the seed. Example: seed 5000 ms, message at 5300 ms waits until 300
                        ' ms have elapsed. Unticking Real Time or pressing Stop ends the wait at once.
                        While CurrentMessageTimeStamp > (sw.ElapsedMilliseconds + LastMessageTimeStamp) And chkRealTime.Checked = True And playMode
                            System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE
                        End While
                    End If


                    'ADD TO TEXT BOX
                    If chkScrollData.Checked Then
                        ' Rows collect here and reach the text box only at a flush. The ID is
                        ' padded to 3 digits, while DLC is hex without padding.
                        myScreenUpdateText &= myCAN_Data(GlobalVariables.myCAN_Counter).can_us & " " &
                                                 myCAN_Data(GlobalVariables.myCAN_Counter).can_ID.PadLeft(3, "0") & " " &
                                                 myCAN_Data(GlobalVariables.myCAN_Counter).can_RTR & " " &
                                                 myCAN_Data(GlobalVariables.myCAN_Counter).can_IDE & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_DLC) & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D0).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D1).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D2).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D3).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D4).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D5).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D6).PadLeft(2, "0") & " " &
                                                 Hex(myCAN_Data(GlobalVariables.myCAN_Counter).can_D7).PadLeft(2, "0") & vbNewLine
                    End If

                    'UPDATE SCREEN AT FIXED ITERATION OR FORCE IF CHECKED - UPDATE LAST ITERATION
                    If myCAN_Counter Mod ScreenUpdates = 0 Or stepForward Then
                        If chkScrollData.Checked Then txtScroller.AppendText(myScreenUpdateText)
                        myScreenUpdateText = ""
                        System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE
                    End If


                    'SERIAL OUTPUT (IF SELECTED)
                    If chkSerialOutput.Checked Then
                        ' Serial Output ticked after Play opens the port at this row.
                        If mySerialPort Is Nothing Then
                            mySerialPort = My.Computer.Ports.OpenSerialPort(cboComPorts.Text)
                            mySerialPort.BaudRate = 2000000
                        End If
                        ' The hex ID goes out in decimal. Example: "4C0" becomes 1216. A non-hex
                        ' ID throws FormatException, which is not caught here.
                        Dim myDecVal As Int32 = Convert.ToInt32(myCAN_Data(GlobalVariables.myCAN_Counter).can_ID, 16)
                        mySerialOutputText = ""

                        ' WriteLine appends SerialPort.NewLine, so each record ends CR, NUL, then
                        ' newline. The fields are decimal and comma-separated.
                        mySerialOutputText &= myCAN_Data(GlobalVariables.myCAN_Counter).can_us & "," &
                                                  myDecVal & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_RTR & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_IDE & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_DLC & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D0 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D1 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D2 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D4 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D5 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D6 & "," &
                                                  myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 & vbCr & vbNullChar


                        mySerialPort.WriteLine(mySerialOutputText)

                    End If

                    'CHECK WHICH BUS IS SHOWING
                    Dim CanID As String
                    Dim BusNumber As Byte
                    ' This is a second pass over the same row to pick up field 1 (ID) and field 3
                    ' (bus). It exits at field 3.
                    fieldCounter = 0
                    For Each currentField In currentRow
                        If fieldCounter = 1 Then CanID = currentField
                        If fieldCounter = 3 Then
                            BusNumber = CByte(currentField)
                            Exit For
                        End If
                        fieldCounter += 1
                    Next

                    ' Field 3 (stored as can_IDE) selects the bus: 1 is high speed, 2 is MS. Any
                    ' other value skips decoding. IDs such as 405 and 4C0 appear on both buses and
                    ' decode differently.
                    If BusNumber = 1 Then 'High Speed

                        ' IDs match as the exact raw text of field 1, with no padding or case
                        ' change. "0B8" needs its leading zero, and lowercase hex will not match.
                        Select Case CanID
                            Case "250"
                                'Brake Stalk (DRIVERS SIDE) - BRAKE APPEARS TO BE ??? LAGGING
                                Dim valHundred As Byte
                                valHundred = GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3
                                valHundred = valHundred / 2.55 'BRAKE DEPRESSED - HIGH VALUE
                                valHundred = 100 - valHundred
                                ' The grey box sits above the green one at the same spot and size,
                                ' since it is added to Controls first. A shorter grey box shows
                                ' more green. Example: D3 = 255 gives 100, so the height is 0 and
                                ' all green shows.
                                picBrakeGrey.Height = valHundred
                                System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE

                            Case "115"
                                'Accelerator Pedal
                                Dim valHundred As Byte = 0
                                If GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D2 = &H40 And GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 = 0 Then
                                    'SKIP - ANOMOLY ?
                                Else
                                    ' Raw 0xEC00 (60416) gives height 100. 61416 gives 0. Raw
                                    ' values outside that band are held to the bar's 0..100.
                                    ' The 0x40/0x00 pair is skipped, leaving the bar as it was.
                                    valHundred = Math.Max(0, Math.Min(100, 100 - ((GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D2 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 - 60416) / 10)))
                                    picAcceleratorGrey.Height = valHundred
                                    System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE
                                End If

                            Case "117"
                                'Clutch Pedal Sensor
                                Dim valHundred As Byte = 0
                                ' Raw 19563 gives height 100, and every 8 raw units above it takes
                                ' off 1, held to the bar's 0..100. The gear estimate below only
                                ' runs when this height is 80 or more.
                                valHundred = Math.Max(0, Math.Min(100, 100 - ((GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D2 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 - 19563) / 8)))
                                picClutchGrey.Height = valHundred

                                'GUESS GEAR (IF CLUTCH DEPRESSED "ENOUGH")
                                'CRUDE EST BASED ON JAGUAR FEEL
                                If valMPH.Text > "(..)" Then
                                    If valHundred >= 80 And valMPH.Text > 0 Then
                                        Dim gearTop As Integer = 0
                                        ' The ratio is RPM per MPH. Example: 2000 rpm at 30 mph
                                        ' rounds to 67, which shows gear 3. The thresholds are
                                        ' checked from the highest ratio down.
                                        gearTop = CInt(valRPM.Text / valMPH.Text)
                                        valGearValue.Text = gearTop
                                        If gearTop > 180 Then
                                            valGearEstimated.Text = 1
                                        ElseIf gearTop > 95 Then
                                            valGearEstimated.Text = 2
                                        ElseIf gearTop > 62 Then
                                            valGearEstimated.Text = 3
                                        ElseIf gearTop > 42 Then
                                            valGearEstimated.Text = 4
                                        ElseIf gearTop > 33 Then
                                            valGearEstimated.Text = 5
                                        ElseIf gearTop <= 33 Then
                                            valGearEstimated.Text = 6
                                        End If
                                    Else
                                        valGearEstimated.Text = "-"
                                    End If
                                End If

                                System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE

                            Case "392"
                                ' 0x392 LIGHT STATUS!!, BYTE3, ADD 0x76 FOR A BIT
                                If GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 = "&HAA" Then
                                    val0x392_D3.Text = "-"
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 = "&HBA" Then 'DEFAULT ?
                                    val0x392_D3.Text = ChrW(&H2191)
                                End If
                                ' 0x205 Engine Temp:  12 units = 1'C, -40 unit = -40'C
                                '                     High byte
                                Dim valTemp As Int32 = 0
                                ' Example: raw 1950 minus 1870 is 80, times 10 is 800. The value
                                ' is clamped to 0..1150 because valEngineTemperature.Maximum is
                                ' 1150 and ProgressBar.Value throws outside its range.
                                valTemp = GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7
                                valTemp = valTemp - 1870
                                valTemp = valTemp * 10
                                If valTemp < 0 Then valTemp = 0
                                If valTemp > 1150 Then valTemp = 1150


                                valEngineTemperature.Value = valTemp

                            Case "405"
                                'Light Status (not working correctly ?)
                                HS_0x405.HS_0x405_Handler()

                            Case "460"
                                'Drive Mode
                                If GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = "&H00" Then
                                    valDrivingMode.Text = "No Programme Selected"
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = "&H01" Then
                                    valDrivingMode.Text = "Grass && Snow"
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = "&H03" Then
                                    valDrivingMode.Text = "Sand"
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = "&H04" Then
                                    valDrivingMode.Text = "Mud && Ruts"
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = "&H20" Then
                                    valDrivingMode.Text = "Engine Stopped"
                                Else
                                    valDrivingMode.Text = "Unknown Data"
                                End If

                            Case "4C0"
                                'Steering Wheel Angle
                                HS_0x4C0.HS_0x4C0_Handler()

                        End Select
                    End If

                    'MS CAN, LOW SPEED DATA
                    If BusNumber = 2 Then
                        ' The new-ID check runs for every MS row before decoding.
                        If MS_NewIdCheck.IsNewMSID() Then
                            MS_NewIdCheck.AddUnexpectedData()
                        End If


                        ' Several handlers in this block receive currentField. It still holds
                        ' field 3 (the bus number), because the For Each above exits there.
                        Select Case CanID
                            Case "010"
                                ''ENGINE_MIL_STATUS
                                '' VV VV                S                 REL      MIL
                                '' |  |                 |                  |        | 
                                ''80 00 00 00 00 00 00 XX 00 00 00 00 00 00 00 11
                                MS_0x010.MS_0x010_Handler(currentField)

                            Case "0B8"
                                ' ENGINE_RPM            DPF to process - PTC? 
                                ' RPM        TIMING    FUEL     ?       ?    TEMP   EXH    TEMP       ?            ?       ?      ?      ?    ?
                                '  |            |        |       |       |      |       |         |          |            |       |      |      |
                                '48 31 D9 D4 A3 72 CD 51 80 DF 0E FF FF FF 1B 3E FD 07 D0 00 00 00 00 17 F8 03 00 00 34 00 00 B1 FF 08 27 00 67 C0 00
                                '
                                'BB RPM  = BB & (BB D9 - 1500 

                                Dim rpmValue As Int32 = GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D4 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D5
                                ' Engine speed is D4*256+D5 unscaled. Example: 0x0C 0x80 gives
                                ' 3200. For the handbrake icon below, only D6 0x08 or 0x09 changes
                                ' it; any other value leaves it as it was.
                                valRPM.Text = rpmValue

                                'D6 = Pulls dash warning light up (Handbrake/3/4/5/6/7), though it set to 0x08 or ex, 0x09, or ex
                                'This makes a really annoyingbeep. Near the bottom. 
                                If GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6 = "&H08" Then
                                    picHandBrake.Visible = False
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6 = "&H09" Then
                                    picHandBrake.Visible = True
                                End If

                            ' D0 0x2D shows left, 0x36 right, and 0x3F both. Anything else blanks
                            ' the label.
                            Case "0E0"
                                ' Indicator Lights
                                ' Byte 0, D3 and D4 seem to change with the lights (unknown)
                                '   1E 00 00 52 02
                                If GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D0 = "&H2D" Then
                                    valIndicatorsArrow.Text = ChrW(&H21D0)
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D0 = "&H36" Then
                                    valIndicatorsArrow.Text = ChrW(&H21D2)
                                ElseIf GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D0 = "&H3F" Then
                                    valIndicatorsArrow.Text = ChrW(&H21D0) & " " & ChrW(&H21D2)
                                Else
                                    valIndicatorsArrow.Text = ""
                                End If


                            Case "1D0"
                                'SET VALUES FOR GAUCHE SW, MIL, STO, GPL, SER, DPF 
                                MS_0x1D0.MS_0x1D0_Handler(currentField)

                            Case "208"
                                'TIMERS
                                MS_0x208.MS_0x208_Handler(currentField)

                            Case "220"
                                'DOOR STATUS
                                val0x220D6.Text = CStr(GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6)
                                Val0x220D1.Text = CStr(GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D1)

                            Case "405"
                                'Unknown - All positions
                                MS_0x405.MS_0x405_Handler()

                            Case "490"
                                'Speed Sensors
                                val0x490.Text = Int((GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D2 - 192) * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 - 500)
                                ' The raw value is km/h times 100. Example: 4800 is 48 km/h, times
                                ' 0.621371 is 29.8, and Int floors it to 29.
                                valMPH.Text = Int(((GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D5 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6) / 100) * 0.621371)

                            Case "4B5"
                                'POSSIBLY UHS
                                MS_0x4B5.MS_0x4B5_Handler()

                            Case "4D2"
                                'MILES TO EMPTY + CAR AGE (WIP)
                                MS_0x4D2.MS_0x4D2_Handler(currentField)

                            Case "4D4"
                                'VIN NUMBER (WIP)
                                MS_0x4D4.MS_0x4D4_Handler()

                            Case "4C0"
                                'STEERING WHEEL ANGLE (WIP)
                                'Option 2 FL2
                                'C5 83 80 00 00 00 00 00              Straight 
                                'C7 83 1B 00 00 00 00 00              Approx 20 Degrees Left
                                Dim valSWA As Int32 = (((GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D5 - 128) * 256) + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6) / 227.4
                                If GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7 = 130 Then 'STEERING TO THE RIGHT - FOR NOW MAKE IT NEGATIVE
                                    valSWA = 0 - valSWA
                                End If
                                valSteering.Text = valSWA & Chr(176)

                                'ARROWS FOR STEERING ORIENTATION
                                If valSWA < -20 Then
                                    valSteeringArrow.Text = ChrW(&H2190)
                                ElseIf valSWA < -2 Then
                                    valSteeringArrow.Text = ChrW(&H2196)
                                ElseIf valSWA > 20 Then
                                    valSteeringArrow.Text = ChrW(&H2192)
                                ElseIf valSWA > 2 Then
                                    valSteeringArrow.Text = ChrW(&H2197)
                                Else
                                    valSteeringArrow.Text = ChrW(&H2191)
                                End If


                            Case "4E1"
                                ' 4E1 C0 00 00 00 19 14 00 01 00 80 = Exterior Temperature MAYBE
                                ' 4E1 C0 00 00 00 19 18 09 01 00 89 = WIPER ANGLE + INTERIOR (TEMP) ???
                                ' 4E1 C0 00 00 00 19 1A 00 01 00 80   
                                Dim ambientTemperature As Int32 = (GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D6 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D7)
                                ' Bit 0x2000 of D6:D7 drives the front flag. Either bit of 0x1800
                                ' drives the rear flag. A Boolean assigned to Text shows as "True"
                                ' or "False".
                                Dim valFrontWindowHeat As Boolean = ambientTemperature And &H2000
                                valHeatedFrontWindow.Text = valFrontWindowHeat
                                Dim valRearWindowHeat As Boolean = ambientTemperature And &H1800
                                valHeatedRearWindow.Text = valRearWindowHeat
                                ' Clearing bits 0x3800 removes both heater flags before scaling.
                                ' Example: 0xC250 masks to 0xC250, minus 0xC200 gives 0x50 = 80,
                                ' times 0.25 gives 20 C.
                                ambientTemperature = ambientTemperature And &HC7FF
                                '0xC2FE=X+2720
                                ambientTemperature = ambientTemperature - &HC200
                                ambientTemperature = CInt(ambientTemperature * 0.25)   'EXPECTED FOR EXT
                                valAmbientTemperature.Text = ambientTemperature & " C"

                                'BYTE 3 + 4, Requires (d3 x 256) + d4 - 34182 / 7.2
                                Dim valFuelTemp As Int32 = (GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D3 * 256 + GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D4)
                                ' 0x8586 is 34182. Example: 0x85F2 = 34290 gives 108 / 7.2 = 15 C.
                                valFuelTemp = valFuelTemp - &H8586
                                valFuelTemp = CInt(valFuelTemp / 7.2)
                                valFuelTemperature.Text = valFuelTemp & "C"

                                'BYTE 1 IS TEMPERATURE OR PART OF A 12 BIT MEMBER ????
                                Dim varaTemperature As Byte = GlobalVariables.myCAN_Data(GlobalVariables.myCAN_Counter).can_D1
                                valaTemperature.Text = varaTemperature


                        End Select
                    End If
                    'END OF MESSAGE FILTER

                    valProcessing.Text = Format((GlobalVariables.myCAN_Counter / (sw.ElapsedMilliseconds / 1000)), "####0.0 lines/second")
                    ' The rate uses floating division, so zero elapsed time gives infinity or NaN
                    ' rather than an exception. Reading stops at 10,000,000 rows, so myCAN_Data
                    ' must hold at least that many entries.
                    GlobalVariables.myCAN_Counter += 1 'NEXT CAN MESSAGE, INCREMENT
                    If GlobalVariables.myCAN_Counter >= maxCanData Then
                        MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical, "DATA ERROR")
                        Exit While
                    End If


                    'ADDED TO ENABLE SINGLE STEPPING (MACROED)
                    If stepForward = True Then
                        ' A single step lets exactly one row through and then pauses again.
                        stepForward = False
                        pauseMode = True
                    End If

                    'STEP MULTIPLE FORWARD
                    If stepMultiForward Then
                        ' This pauses after 101 rows. The counter is a Byte, so a limit above 254
                        ' would overflow.
                        stepMultiForwardCounter += 1
                        If stepMultiForwardCounter > 100 Then
                            stepMultiForward = False
                            pauseMode = True
                        End If
                    End If

                    ' This spins on DoEvents until Play, Step or Stop clears pauseMode. The
                    ' stopwatch stands meanwhile, so Real Time goes on from the paused row.
                    If pauseMode Then sw.Stop()
                    While pauseMode
                        System.Windows.Forms.Application.DoEvents() 'ALLOW PLAY CONTROLS HERE.
                    End While
                    sw.Start()

                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' The malformed line is reported and skipped, and reading continues.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While

            'LAST BIT OF DATA
            txtScroller.AppendText(myScreenUpdateText)

            myScreenUpdateText = ""

            valProcessing.Text = Format((GlobalVariables.myCAN_Counter / (sw.ElapsedMilliseconds / 1000)), "####0.0 lines/second")
            System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE
            sw.Stop()
            MyReader.Close()
            If mySerialPort IsNot Nothing Then mySerialPort.Close()
            ' The replay is over, so the next Play starts it again.
            playMode = False
        End Using
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        fileName = OpenFile()
        ' A return of "ERROR" is stored as an empty file name.
        If fileName = "ERROR" Then fileName = ""
        Me.Text = fileName

    End Sub

    Private Sub COMRecorderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles COMRecorderToolStripMenuItem.Click
        frmComRecorder.Show()
    End Sub

    Private Sub CompareDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompareDataToolStripMenuItem.Click
        frmCompare.Show()
    End Sub

    Private Sub picPauseButton_Click(sender As Object, e As EventArgs) Handles picPauseButton.Click
        'PAUSE IF PLAYING
        If playMode Then pauseMode = True
    End Sub

    Private Sub picPlayButton_Click(sender As Object, e As EventArgs) Handles picPlayButton.Click
        ' A Play click while paused only resumes the loop already running below it.
        If pauseMode Then 'RESTART IF PAUSED
            pauseMode = False
            Exit Sub
        End If
        ' A cancelled File > Open, or a path that is not there, leaves nothing to play.
        If playMode = False And My.Computer.FileSystem.FileExists(fileName) Then 'START IF NOT PLAYING
            playMode = True
            Me.Activate()
            ' The next click must reach Pause, Forward or Stop, not this box, which still holds the mouse.
            picPlayButton.Capture = False
            ' This runs on the UI thread until the file ends. Pause, Step and Stop reach the form
            ' only through the DoEvents calls inside it.
            frmAnalysis_ReadFile()
            Exit Sub
        End If
    End Sub

    Private Sub picForwardButton_Click(sender As Object, e As EventArgs) Handles picForwardButton.Click
        'STEP FORWARD IF PLAYING
        If playMode Then
            pauseMode = False
            stepForward = True
        End If
    End Sub

    ''' <summary>
    ''' A double click also raises Click first, so one single step starts before the multi-step.
    ''' </summary>
    Private Sub picForwardButton_DoubleClick(sender As Object, e As EventArgs) Handles picForwardButton.DoubleClick
        'STEP MULTIPLE
        If playMode Then
            pauseMode = False
            stepMultiForward = True
            stepMultiForwardCounter = 0
        End If

    End Sub


    ''' <summary>
    ''' This flushes buffered scroll text, ends a Real Time wait and closes the reader so the read
    ''' loop cannot continue reading.
    ''' </summary>
    Private Sub picStopButton_Click(sender As Object, e As EventArgs) Handles picStopButton.Click
        'UPDATE TEXT WHEN BUTTON IS RELEASED OR AT COMPLETION OF FILE

        'RESTART TEXT UPDATE SCREEN ?
        txtScroller.AppendText(myScreenUpdateText)
        myScreenUpdateText = ""

        valProcessing.Text = Format((GlobalVariables.myCAN_Counter / (sw.ElapsedMilliseconds / 1000)), "####0.0 lines/second")
        System.Windows.Forms.Application.DoEvents() 'ALLOW SCREEN INTERACTION HERE
        sw.Stop()
        If MyReader IsNot Nothing Then MyReader.Close()
        playMode = False
        pauseMode = False
        stepForward = False

    End Sub

    ''' <summary>
    ''' Port names are added without clearing the list first.
    ''' </summary>
    Sub GetSerialPortNames()
        Dim port As String = ""

        ' Iterate through each port name in the collection.
        For Each port In My.Computer.Ports.SerialPortNames
            ' Add each port to the ComboBox control.
            cboComPorts.Items.Add(port)
        Next
    End Sub

    Private Sub PointInTimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PointInTimeToolStripMenuItem.Click
        frmPointInTime.Show()
    End Sub

    Private Sub RemoveIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveIDToolStripMenuItem.Click
        frmRemoveID.Show()
    End Sub

    Private Sub LogSeparateBusesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogSeparateBusesToolStripMenuItem.Click
        frmSeparateBuses.Show()
    End Sub

    Private Sub LogConvertBus01To12ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogConvertBus01To12ToolStripMenuItem.Click
        frmConvertBuses.Show()
    End Sub

    Private Sub KeepUnchangedDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KeepUnchangedDataToolStripMenuItem.Click
        frmConvertFL2SpecialIDs.Show()
    End Sub

    Private Sub CleanseUnchangedDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CleanseUnchangedDataToolStripMenuItem.Click
        frmConvertFL2SpecialAndCleanse.Show()
    End Sub
End Class
