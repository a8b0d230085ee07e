' Reads a comma-separated CAN log that the user picks, drops or rewrites its records by ID, and
' writes the kept rows to a new text file beside the input. Picking a file stores its path in
' inputFile, and the select handler enables Convert only when a path is held. Convert then parses
' each row into the slot myCAN_Data(myCAN_Counter), applies the per-ID rules and appends kept rows
' to the output. The counter moves on only for kept rows, so a dropped row's slot is reused by the
' next one.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Public Class frmConvertFL2SpecialAndCleanse
    ''' <summary>
    ''' Path shared by the select and convert handlers. Empty means no file is chosen, which keeps
    ''' Convert disabled.
    ''' </summary>
    Dim inputFile As String = ""

    Private Sub btnSelectInputFile_Click(sender As Object, e As EventArgs) Handles btnSelectInputFile.Click
        inputFile = OpenFile()
        ' A result of "ERROR" from OpenFile is treated as no selection, so the label is cleared
        ' and Convert stays disabled.
        If inputFile = "ERROR" Then inputFile = ""
        lblInputFile.Text = inputFile
        checkFileAvailable()
    End Sub

    Private Sub checkFileAvailable()
        ' Both the empty string and the "Select File" placeholder count as no file.
        If (inputFile <> "") And (inputFile <> "Select File") Then
            btnConvert.Enabled = True
        Else
            btnConvert.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Converts the whole file in one pass on the UI thread. A malformed row, or one whose fields
    ''' do not convert, is reported and skipped.
    ''' </summary>
    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        Dim CANWriter As StreamWriter
        Dim currentRow As String = ""
        ' Becomes True once the output file has been opened. The writer is created lazily on the
        ' first kept row, so no output file appears if every row is dropped or fails.
        Dim boolFirstWrite As Boolean = False
        btnConvert.Text = "Busy"
        btnConvert.Enabled = False
        btnSelectInputFile.Enabled = False
        Using MyReader As New TextFieldParser(inputFile)
            MyReader.TextFieldType = FileIO.FieldType.Delimited
            MyReader.SetDelimiters(",")
            ' Reset on each run so a second conversion starts filling the buffer from slot 0.
            myCAN_Counter = 0
            Do While Not MyReader.EndOfData
                Try
                    ' Keeps the form responsive during a long file. The Convert and file buttons
                    ' are already disabled, so neither can be clicked meanwhile.
                    Application.DoEvents()
                    Dim currentRecord As String()
                    currentRecord = MyReader.ReadFields()
                    ' Only the first column is checked. A "Time Stamp" header row is skipped by
                    ' reading the next row in its place.
                    If (currentRecord(0) = "Time Stamp") Then
                        currentRecord = MyReader.ReadFields()
                    End If
                    ' ReadFields gives Nothing when the header was the last line, and the loop
                    ' then ends.
                    If currentRecord Is Nothing Then Exit Do
                    ' The slot is cleared first, so a byte that the row leaves empty is written as
                    ' 00, even where a dropped record used the slot before.
                    myCAN_Data(myCAN_Counter) = Nothing
                    Dim currentField As String = ""
                    Dim x As Integer = 0

                    ' x is the column index. The GoTo jumps for empty data bytes skip only the
                    ' assignment, so x still advances to the next column.
                    For Each currentField In currentRecord
                        Select Case x
                            Case 0
                                ' The timestamp is converted to Int64 and back, so "00123" is
                                ' written as "123". Non-integer text such as "1.5" throws
                                ' FormatException, and the row is skipped by the handler below.
                                myCAN_Data(myCAN_Counter).can_us = Convert.ToInt64(currentField).ToString
                            Case 1
                                myCAN_Data(myCAN_Counter).can_ID = currentField
                            Case 2
                                ' The text "false" and "true" are mapped to 0 and 1 before CByte,
                                ' while numeric text converts directly.
                                If currentField = "false" Then currentField = 0
                                If currentField = "true" Then currentField = 1
                                myCAN_Data(myCAN_Counter).can_RTR = CByte(currentField)
                            Case 3
                                myCAN_Data(myCAN_Counter).can_IDE = CByte(currentField)
                            Case 4
                                myCAN_Data(myCAN_Counter).can_DLC = CByte(currentField)
                            Case 5
                                ' Data bytes are hex text. D0 must be present, while D1 to D7 may
                                ' be empty and then stay 0.
                                myCAN_Data(myCAN_Counter).can_D0 = Convert.ToUInt16(currentField, 16)
                            Case 6
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D1 = Convert.ToUInt16(currentField, 16)
                            Case 7
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D2 = Convert.ToUInt16(currentField, 16)
                            Case 8
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D3 = Convert.ToUInt16(currentField, 16)
                            Case 9
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D4 = Convert.ToUInt16(currentField, 16)
                            Case 10
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D5 = Convert.ToUInt16(currentField, 16)
                            Case 11
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D6 = Convert.ToUInt16(currentField, 16)
                            Case 12
                                If currentField = "" Then
                                    GoTo GetNext
                                End If
                                myCAN_Data(myCAN_Counter).can_D7 = Convert.ToUInt16(currentField, 16)
                            Case Else
                                ' Fields past D8, such as the empty one after a trailing comma,
                                ' are ignored.
                                Exit For
                        End Select
GetNext:
                        x += 1
                    Next
                    currentRow = ""
                    Dim RTR As String = ""
                    ' RTR is written back as text: 0 gives "false" and any other value gives
                    ' "true".
                    If myCAN_Data(myCAN_Counter).can_RTR = 0 Then RTR = "false" Else RTR = "true"
                    Dim boolDrop As Boolean = False
                    Select Case (myCAN_Data(myCAN_Counter).can_ID)
                        ' IDs with no matching case pass through unchanged.
                        Case "400", "401" ' Don't do anything just song/music options and voice command states.
                            boolDrop = True
                        Case "405" ' These are the driver seat elec adjust, mirrors, electric windows and dash illumination.
                            If myCAN_Data(myCAN_Counter).can_D0 = 1 Or myCAN_Data(myCAN_Counter).can_D0 = 2 Then
                                ' Only D0 values 1 and 2 are kept, and the ID gains the D0 byte
                                ' and the IDE value. For example, ID "405" with D0 = 1 and IDE = 0
                                ' becomes "0" & "405" & "01" & "0" & "0", which is "04050100".
                                myCAN_Data(myCAN_Counter).can_ID = "0" & myCAN_Data(myCAN_Counter).can_ID & Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") & "0" & myCAN_Data(myCAN_Counter).can_IDE
                            Else
                                boolDrop = True
                            End If
                        Case "407" ' These are occupants seat belt warning state.
                            boolDrop = True
                        Case "496" ' These are the keys in the ignition.
                            ' The ID gains "FFF" in place of a data byte. ID "496" with IDE = 0
                            ' becomes "0496FFF0". IDs 4C0, 501 and 511 below use the same pattern.
                            myCAN_Data(myCAN_Counter).can_ID = "0" & myCAN_Data(myCAN_Counter).can_ID & "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "4C0" 'i think these are door locks.
                            myCAN_Data(myCAN_Counter).can_ID = "0" & myCAN_Data(myCAN_Counter).can_ID & "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "4EC" ' Ignition timings.
                            boolDrop = True
                        Case "501" ' Driver car status.
                            myCAN_Data(myCAN_Counter).can_ID = "0" & myCAN_Data(myCAN_Counter).can_ID & "FFF" & myCAN_Data(myCAN_Counter).can_IDE
                        Case "511" ' Engine is running and the pump is going.
                            myCAN_Data(myCAN_Counter).can_ID = "0" & myCAN_Data(myCAN_Counter).can_ID & "FFF" & myCAN_Data(myCAN_Counter).can_IDE

                    End Select
                    If boolDrop = False Then
                        currentRow &= myCAN_Data(myCAN_Counter).can_us & ","
                        ' Short IDs are zero-padded to three characters, so "7E" is written as
                        ' "07E". Rewritten IDs are already longer and stay unchanged.
                        currentRow &= myCAN_Data(myCAN_Counter).can_ID.PadLeft(3, "0") & ","
                        currentRow &= RTR & ","
                        currentRow &= myCAN_Data(myCAN_Counter).can_IDE & ","
                        ' DLC and the data bytes are written as uppercase hex. A data byte is
                        ' padded to two digits, so 10 becomes "0A", while DLC 8 stays "8".
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_DLC) & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D1).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D2).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D3).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D4).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D5).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D6).PadLeft(2, "0") & ","
                        currentRow &= Hex(myCAN_Data(myCAN_Counter).can_D7).PadLeft(2, "0") & vbCrLf
                        If boolFirstWrite = False Then
                            ' The output name drops the last four characters of the input path,
                            ' which is meant to be a dot and a three-letter extension, so
                            ' "log.csv" becomes "log FL2 Optimized.TXT". An existing file of that
                            ' name is overwritten.
                            CANWriter = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " FL2 Optimized.TXT")
                            ' The header labels differ from the input columns. RTR text goes under
                            ' "Extended" and the IDE value goes under "Bus".
                            CANWriter.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                            boolFirstWrite = True
                        End If
                        CANWriter.Write(currentRow)
                        myCAN_Counter += 1
                        ' Only kept rows count toward maxCanData. When the buffer is full the run
                        ' stops, and the rows written so far are still closed into the output
                        ' below.
                        If myCAN_Counter >= maxCanData Then
                            MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical, "DATA ERROR")
                            Exit Do
                        End If
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' The exception message is shown after the word "Line", and reading goes on
                    ' with the next row.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException Or TypeOf ex Is InvalidCastException Or TypeOf ex Is ArgumentException
                    ' A row whose fields do not convert is skipped the same way.
                    MsgBox("A line is not valid and will be skipped: " & ex.Message)
                End Try
            Loop
            MyReader.Close()
            ' The writer exists only if a row was written, so it is closed only in that case.
            If boolFirstWrite = True Then CANWriter.Close()
            btnConvert.Enabled = True
            btnConvert.Text = "Done"
            ' Convert ends disabled and labelled "Done". It is enabled again only when a file is
            ' selected anew.
            btnConvert.Enabled = False
            btnSelectInputFile.Enabled = True
        End Using
    End Sub
End Class
