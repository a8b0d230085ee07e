' Converts a comma-separated CAN log into a copy in which frames with certain IDs get an
' eight-character ID built from the old ID and either a data byte or a fixed FFF. The select
' button stores the chosen path in inputFile, and checkFileAvailable enables conversion only when
' that path is usable. btnConvert_Click parses each row into the myCAN_Data slot at myCAN_Counter,
' rewrites the ID and appends the row to an output file that is opened on the first converted row.
' Rows are written as they are read, so a run stopped by the buffer limit still keeps every row
' written up to that point.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class frmConvertFL2SpecialIDs
    Dim inputFile As String = ""

    Private Sub btnSelectInputFile_Click(sender As Object, e As EventArgs) Handles btnSelectInputFile.Click
        ' OpenFile reports failure as the text ERROR. That text is turned into an empty path, so
        ' the label clears and Convert stays disabled.
        inputFile = OpenFile()
        If inputFile = "ERROR" Then
            inputFile = ""
        End If
        lblInputFile.Text = inputFile
        checkFileAvailable()
    End Sub
    Private Sub checkFileAvailable()
        ' Both an empty path and the placeholder text Select File count as no file.
        If (inputFile <> "") And (inputFile <> "Select File") Then
            btnConvert.Enabled = True
        Else
            btnConvert.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole input in one pass. Both buttons stay disabled for the duration of the run.
    ''' </summary>
    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        Dim logTextString As String = ""
        Dim logHeadingDone As Boolean = False
        btnConvert.Text = "Busy"
        btnConvert.Enabled = False
        btnSelectInputFile.Enabled = False
        Using MyReader As New TextFieldParser(inputFile)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(",")
            ' Every run refills the buffer from slot 0. The counter also tracks how many rows have
            ' been written.
            myCAN_Counter = 0
            ' convert all magic IDs to extended IDs and save

            Dim logWriter As StreamWriter
            Do While Not MyReader.EndOfData
                Try
                    ' This keeps the form responsive. Both buttons were disabled first, so neither
                    ' a second run nor another file can start meanwhile.
                    Application.DoEvents()
                    Dim currentRow As String()

                    ' Loop through all fields in the file. 
                    ' If any lines are corrupt, report an error and continue parsing. 
                    currentRow = MyReader.ReadFields()
                    ' Check header - and we can read again. will only work for the originally downloaded file
                    If currentRow(0) = "Time Stamp" Then
                        ' The header test runs on every row, not just the first. Any row whose
                        ' first field is Time Stamp is dropped, and the row after it is used
                        ' instead.
                        currentRow = MyReader.ReadFields()
                    End If
                    ' If a header is the last row, there is nothing left to read, and the loop
                    ' ends.
                    If currentRow Is Nothing Then Exit Do
                    ' The slot is cleared first, so a byte that the row leaves empty is written as 00.
                    myCAN_Data(myCAN_Counter) = Nothing
                    Dim currentField As String = ""
                    Dim fieldCounter As Integer = 0
                    For Each currentField In currentRow
                        Select Case fieldCounter
                            Case 0
                                ' Parsing the time stamp as Int64 and back normalises it, so 00123
                                ' becomes 123. Non-numeric text throws, and the catch below skips
                                ' the row.
                                myCAN_Data(myCAN_Counter).can_us = Convert.ToInt64(currentField).ToString
                            Case 1
                                myCAN_Data(myCAN_Counter).can_ID = currentField 'could be hex or decimal
                            Case 2
                                ' The text flags become 0 or 1 so that the later test against 0
                                ' works. Any other value is stored unchanged.
                                If currentField = "false" Then currentField = 0
                                If currentField = "true" Then currentField = 1
                                myCAN_Data(myCAN_Counter).can_RTR = currentField
                            Case 3
                                myCAN_Data(myCAN_Counter).can_IDE = currentField
                            Case 4
                                myCAN_Data(myCAN_Counter).can_DLC = currentField
                            Case 5
                                ' Unlike D1 to D7, D0 has no empty-field guard, so it must hold a
                                ' hex number.
                                myCAN_Data(myCAN_Counter).can_D0 = Convert.ToUInt16(currentField, 16)
                            Case 6
                                ' An empty byte field leaves the cleared slot's 0.
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D1 = Convert.ToUInt16(currentField, 16)
                            Case 7
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D2 = Convert.ToUInt16(currentField, 16)
                            Case 8
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D3 = Convert.ToUInt16(currentField, 16)
                            Case 9
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D4 = Convert.ToUInt16(currentField, 16)
                            Case 10
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D5 = Convert.ToUInt16(currentField, 16)
                            Case 11
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D6 = Convert.ToUInt16(currentField, 16)
                            Case 12
                                If currentField = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D7 = Convert.ToUInt16(currentField, 16)
                            Case Else
                                ' Fields past D8, such as the empty one after a trailing comma,
                                ' are ignored.
                                Exit For
                        End Select
                        fieldCounter += 1
                    Next
                    logTextString = ""
                    Dim can_RTR_Write As String = ""
                    ' Any non-zero RTR, including a converted true, is written back as true.
                    If (myCAN_Data(myCAN_Counter).can_RTR = 0) Then
                        can_RTR_Write = "false"
                    Else
                        can_RTR_Write = "true"
                    End If
                    'Frame
                    Select Case myCAN_Data(myCAN_Counter).can_ID
                        ' IDs are matched against the exact text of field 1. For 400, 401, 405 and
                        ' 407 the new ID is 0, then the old ID, then D0 as two hex digits, then 0,
                        ' then IDE. For example, ID 400 with D0 = 1A and IDE 0 gives 04001A00.
                        Case "400" ' ID as decimal is 1024
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") + "0" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "401"
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") + "0" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "405"
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") + "0" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "407"
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") + "0" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "496" ' 1174
                            ' These IDs take FFF in place of a data byte. For example, 496 with
                            ' IDE 0 gives 0496FFF0.
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "4C0" 'P : 1216
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "4EC" 'R : 1260
                            ' 4EC uses D1 instead of D0. For example, D1 = 05 and IDE 1 gives
                            ' 04EC0501.
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + Hex(myCAN_Data(myCAN_Counter).can_D1).PadLeft(2, "0") + "0" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "501" 'S : 1281
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "511" ': 1297
                            myCAN_Data(myCAN_Counter).can_ID = "0" + myCAN_Data(myCAN_Counter).can_ID + "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        ' Any other ID passes through unchanged.
                        Case Else

                    End Select
                    ' Bytes are written as uppercase two-digit hex, and the ID is zero-padded to
                    ' three characters, so 7E becomes 07E. Rewritten IDs already have eight
                    ' characters and are not padded further.
                    logTextString &= myCAN_Data(myCAN_Counter).can_us & "," & myCAN_Data(myCAN_Counter).can_ID.PadLeft(3, "0") & "," & can_RTR_Write & "," & myCAN_Data(myCAN_Counter).can_IDE & "," & Hex(myCAN_Data(myCAN_Counter).can_DLC) & "," & Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D1).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D2).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D3).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D4).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D5).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D6).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D7).PadLeft(2, "0") & vbCrLf
                    If logHeadingDone = False Then
                        ' The output path drops the input's last four characters, such as .csv, so
                        ' run.csv gives run FL2 Replaced.TXT. The file is created only once a row
                        ' converts, so an input with no valid rows produces no file.
                        logWriter = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) + " FL2 Replaced.TXT")
                        logWriter.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                        logHeadingDone = True
                    End If

                    logWriter.Write(logTextString)

                    myCAN_Counter += 1

                    ' The check comes after the write, so the row that fills the last slot is kept
                    ' and reading stops there.
                    If myCAN_Counter >= maxCanData Then
                        MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "DATA ERROR")
                        Exit Do
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' A malformed line, or a row whose fields fail to convert, is skipped without
                    ' advancing the counter. The next row reuses its slot.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException Or TypeOf ex Is InvalidCastException Or TypeOf ex Is ArgumentException
                    ' A row whose fields do not convert is skipped the same way.
                    MsgBox("A line is not valid and will be skipped: " & ex.Message)
                End Try
            Loop
            MyReader.Close()
            ' logWriter exists only after the heading has been written, hence the flag check.
            If logHeadingDone = True Then
                logWriter.Close()
            End If
            ' Convert ends disabled with the text Done. Only selecting a file again re-enables it,
            ' through checkFileAvailable.
            btnConvert.Enabled = True
            btnConvert.Text = "Done"
            btnConvert.Enabled = False
            btnSelectInputFile.Enabled = True
        End Using
    End Sub

End Class
