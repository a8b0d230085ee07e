' Lets the user pick a comma-separated frame capture, find the first run of 4D2 frames on bus 2
' whose data bytes D2 to D7 equal an entered date and time, show the rows of that run, and save
' them to a text file. btnSelectFile_Click stores the path in mainFileName and enables Find, so a
' file is always chosen before searching. btnFind_Click reads the file row by row and records the
' run's first and last row numbers in currentStart and currentFinish. It fills txtSelection
' through the buffer myScreenUpdateText. btnExport_Click saves whatever txtSelection holds at that
' moment.
Imports System.IO

Public Class frmPointInTime
    ''' <summary>
    ''' Holds formatted rows not yet appended to txtSelection; each Find empties it first and
    ''' flushes the rest at the end.
    ''' </summary>
    Dim myScreenUpdateText As String = ""
    ''' <summary>
    ''' Zero-based numbers of the first and last rows of the found run, counted over rows read
    ''' without a parse error; both stay 0 when nothing matches.
    ''' </summary>
    Dim currentStart As Integer = 0
    Dim currentFinish As Integer = 0
    Dim mainFileName As String = ""
    Dim exportFileName As String = ""

    ''' <summary>
    ''' Search targets compared with data bytes D2 to D7 of each 4D2 frame; the year holds only its
    ''' last two digits.
    ''' </summary>
    Dim dateYear_0x04D2_D2 As Integer
    Dim dateMonth_0x04D2_D3 As Integer
    Dim dateDay_0x04D2_D4 As Integer
    Dim timeHour_0x04D2_D5 As Integer
    Dim timeMinutes_0x04D2_D6 As Integer
    Dim timeSeconds_0x04D2_D7 As Integer

    ' Controls processing date time
    Dim splitDateTime As Boolean

    ''' <summary>
    ''' Searches the loaded capture for the first run of 4D2 frames whose clock bytes equal the
    ''' entered date and time, and shows every row from the first matching 4D2 frame up to and
    ''' including the next non-matching 4D2 frame, or to the end of the file.
    ''' </summary>
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        If txtDate.MaskCompleted And txtTime.MaskCompleted Then
            ' Fixed character positions read the date as day, month, year; for example
            ' "25/03/2024" gives day 25, month 3 and year 24, and "14:05:09" gives 14, 5 and 9.
            dateYear_0x04D2_D2 = Convert.ToInt32(Mid(txtDate.Text, 9, 2))
            dateMonth_0x04D2_D3 = Convert.ToInt32(Mid(txtDate.Text, 4, 2))
            dateDay_0x04D2_D4 = Convert.ToInt32(Mid(txtDate.Text, 1, 2))

            timeHour_0x04D2_D5 = Convert.ToInt32(Mid(txtTime.Text, 1, 2))
            timeMinutes_0x04D2_D6 = Convert.ToInt32(Mid(txtTime.Text, 4, 2))
            timeSeconds_0x04D2_D7 = Convert.ToInt32(Mid(txtTime.Text, 7, 2))

            ' Starts every search outside a run, so a run left open by an earlier search cannot
            ' carry over.
            splitDateTime = False
        Else
            MsgBox("Enter a complete date and time.", MsgBoxStyle.Exclamation, "Point in Time")
            Exit Sub
        End If

        Using objectReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(mainFileName)
            objectReader.TextFieldType = FileIO.FieldType.Delimited
            objectReader.SetDelimiters(",")

            Dim currentFields As String()

            Dim fieldCounter As Integer
            Dim fieldValue As String
            Dim counter As Integer = 0
            Const frequencyOfScreenUpdate = 20

            Dim timeStamp As String
            Dim frameID As String
            Dim frameExtended As String

            Dim byte_D5 As Byte
            Dim byte_D6 As Byte
            Dim byte_D7 As Byte

            Dim frameBus As Byte
            Dim frameDLC As Byte
            Dim byte_D0 As Byte
            Dim byte_D1 As Byte
            Dim byte_D2 As Byte
            Dim byte_D3 As Byte
            Dim byte_D4 As Byte

            ' Clears the results of any earlier search before reading.
            currentStart = 0
            currentFinish = 0
            counter = 0
            myScreenUpdateText = ""
            txtSelection.Text = ""

            'Read all fields currently in the file
            While Not objectReader.EndOfData
                Try
                    currentFields = objectReader.ReadFields()

                    ' Detect and process Japan style time stamp
                    If currentFields(0) = "Time Stamp" Then
                        ' A header row is replaced by the row after it. If the header was the last
                        ' row, ReadFields returns Nothing, which the next check catches.
                        currentFields = objectReader.ReadFields()
                    End If
                    If currentFields Is Nothing Then Exit While

                    fieldValue = ""
                    fieldCounter = 0

                    timeStamp = ""
                    frameID = ""
                    frameExtended = ""

                    ' Fields are taken by position: 0 time stamp, 1 ID, 2 extended flag, 3 bus, 4
                    ' DLC, then 5 to 12 as data bytes D0 to D7 in hex. A row with fewer fields
                    ' keeps the byte values of the row before it. A hex value above FF does not
                    ' fit a Byte and raises an exception that the MalformedLineException handler
                    ' does not catch.
                    For Each currentField In currentFields
                        fieldValue = currentField
                        ' An empty byte field of a short frame reads as 0.
                        If fieldValue = "" Then fieldValue = "0"
                        If fieldCounter = 0 Then
                            timeStamp = fieldValue
                        End If

                        If fieldCounter = 1 Then
                            frameID = fieldValue
                        End If

                        If fieldCounter = 2 Then
                            frameExtended = fieldValue
                        End If

                        If fieldCounter = 3 Then
                            ' Bus and DLC are read as decimal, unlike the hex data bytes below.
                            frameBus = Convert.ToInt32(fieldValue)
                        End If

                        'Get DLC for the current row of data
                        If fieldCounter = 4 Then
                            frameDLC = System.Convert.ToInt32(fieldValue)
                        End If

                        If fieldCounter = 5 Then
                            byte_D0 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 6 Then
                            byte_D1 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 7 Then
                            byte_D2 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 8 Then
                            byte_D3 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 9 Then
                            byte_D4 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 10 Then
                            byte_D5 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 11 Then
                            byte_D6 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        If fieldCounter = 12 Then
                            byte_D7 = System.Convert.ToInt32(fieldValue, 16)
                        End If

                        fieldCounter = fieldCounter + 1
                    Next

                    ' The ID must match "4D2" exactly as text, so "04D2" or "4d2" never starts or
                    ' ends a run.
                    If frameID = "4D2" Then
                        ' Then check if the 4D2 time matches the requested date and time
                        If frameBus = 2 And byte_D2 = dateYear_0x04D2_D2 And byte_D3 = dateMonth_0x04D2_D3 _
                            And byte_D4 = dateDay_0x04D2_D4 And byte_D5 = timeHour_0x04D2_D5 _
                            And byte_D6 = timeMinutes_0x04D2_D6 And byte_D7 = timeSeconds_0x04D2_D7 _
                        Then
                            ' Only the first matching frame sets currentStart. Later matching
                            ' frames leave the run open, and rows with other IDs between them are
                            ' kept by the block below.
                            If splitDateTime = False Then
                                splitDateTime = True
                                currentStart = counter
                            End If
                        Else
                            ' A non-matching 4D2 frame ends an open run. A non-matching 4D2 frame
                            ' seen before any run opens is ignored. Because Exit While skips the
                            ' append below and the counter increment, the closing row is appended
                            ' here and currentFinish is that row's number.
                            If splitDateTime = True Then
                                splitDateTime = False
                                currentFinish = counter
                                myScreenUpdateText &= timeStamp & "," & frameID.PadLeft(3, "0") & "," & frameExtended _
                                        & "," & frameBus _
                                        & "," & Hex(frameDLC) _
                                        & "," & Hex(byte_D0).PadLeft(2, "0") & "," & Hex(byte_D1).PadLeft(2, "0") _
                                        & "," & Hex(byte_D2).PadLeft(2, "0") & "," & Hex(byte_D3).PadLeft(2, "0") _
                                        & "," & Hex(byte_D4).PadLeft(2, "0") _
                                        & "," & Hex(byte_D5).PadLeft(2, "0") & "," & Hex(byte_D6).PadLeft(2, "0") _
                                        & "," & Hex(byte_D7).PadLeft(2, "0") & vbNewLine

                                Exit While
                            End If
                        End If
                    End If

                    ' Every row read while the run is open is buffered. The flush depends on the
                    ' absolute row number, such as rows 40 and 60, not on how many rows have been
                    ' buffered.
                    If splitDateTime = True Then
                        myScreenUpdateText &= timeStamp & "," & frameID.PadLeft(3, "0") & "," & frameExtended _
                                        & "," & frameBus _
                                        & "," & Hex(frameDLC) _
                                        & "," & Hex(byte_D0).PadLeft(2, "0") & "," & Hex(byte_D1).PadLeft(2, "0") _
                                        & "," & Hex(byte_D2).PadLeft(2, "0") & "," & Hex(byte_D3).PadLeft(2, "0") _
                                        & "," & Hex(byte_D4).PadLeft(2, "0") _
                                        & "," & Hex(byte_D5).PadLeft(2, "0") & "," & Hex(byte_D6).PadLeft(2, "0") _
                                        & "," & Hex(byte_D7).PadLeft(2, "0") & vbNewLine

                        ' Screen update every X message performance hit
                        If counter Mod frequencyOfScreenUpdate = 0 Then
                            txtSelection.AppendText(myScreenUpdateText)
                            myScreenUpdateText = ""
                        End If
                    End If

                    counter = counter + 1
                    ' Lets the form repaint and respond every 20 rows during long reads.
                    If counter Mod frequencyOfScreenUpdate = 0 Then
                        Application.DoEvents()
                    End If

                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' A malformed line is skipped without incrementing counter, so later row
                    ' numbers do not include it.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While

            ' A run still open when the file ends finishes at the last row.
            If splitDateTime = True Then
                splitDateTime = False
                ' By now counter has already passed the last row, so the finish is one less.
                currentFinish = counter - 1
            End If
            ' Flushes rows buffered since the last multiple of 20.
            txtSelection.AppendText(myScreenUpdateText)
            objectReader.Close()
            ' For example, start 100 and finish 160 show "= 60", the difference rather than the
            ' row count.
            lblStatusOfSelection.Text = "Start:" + Convert.ToString(currentStart) + " to " + Convert.ToString(currentFinish) + " = " + Convert.ToString(currentFinish - currentStart)
            Application.DoEvents()
        End Using
    End Sub

    ''' <summary>
    ''' OpenFile's "ERROR" result is treated as no file chosen, which clears the label and disables
    ''' Find.
    ''' </summary>
    Private Sub btnSelectFile_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click
        mainFileName = GlobalVariables.OpenFile()
        If mainFileName = "ERROR" Then
            mainFileName = ""
        End If

        lblMainFileName.Text = mainFileName
        ' Find reads the file, so it waits for one.
        btnFind.Enabled = (mainFileName <> "")
    End Sub

    ''' <summary>
    ''' Saves the displayed rows, not the source file. FilterIndex 2 preselects "All files", and the
    ''' False argument makes the write replace an existing file instead of appending to it.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim SaveFileDialog1 As New SaveFileDialog()

        SaveFileDialog1.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"

        SaveFileDialog1.FilterIndex = 2
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, txtSelection.Text, False)
        End If
    End Sub
End Class
