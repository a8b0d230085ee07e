' Splits a comma-separated CAN log into separate text files, one per bus number from 0 to 3, taken
' from each row's fourth field. Choosing a file stores its path in inputFile, and only a real path
' enables the Separate button. The Separate click reads the log row by row into the next slot of
' myCAN_Data, indexed by myCAN_Counter. It rebuilds each row as a normalised text line and appends
' it to that bus's writer, which is opened on the bus's first row. The run ends at end of data or
' when the slot count reaches maxCanData.
Imports System.IO

Public Class frmSeparateBuses

    Private inputFile As String = ""

    Private Sub btnSelectInputFile_Click(sender As Object, e As EventArgs) Handles btnSelectInputFile.Click
        inputFile = OpenFile()
        ' A result of "ERROR" from OpenFile is turned back into an empty path, so
        ' checkFileAvailable keeps the Separate button disabled.
        If inputFile = "ERROR" Then
            inputFile = ""
        End If
        lblInputFile.Text = inputFile
        checkFileAvailable()
    End Sub

    Private Sub checkFileAvailable()
        ' "Select File" is the label's placeholder text, so it never counts as a real path.
        If (inputFile <> "" And inputFile <> "Select File") Then
            btnSeparate.Enabled = True
        Else
            btnSeparate.Enabled = False
        End If
    End Sub

    Private Sub btnSeparate_Click(sender As Object, e As EventArgs) Handles btnSeparate.Click
        Dim myLine As String = ""
        Dim currentReader As Microsoft.VisualBasic.FileIO.TextFieldParser
        Dim Bus0 As StreamWriter
        Dim Bus0Exists As Boolean = False
        Dim Bus1 As StreamWriter
        Dim Bus1Exists As Boolean = False
        Dim Bus2 As StreamWriter
        Dim Bus2Exists As Boolean = False
        Dim Bus3 As StreamWriter
        Dim Bus3Exists As Boolean = False

        btnSeparate.Text = "Busy"
        ' The buttons stay disabled during the run so DoEvents below cannot start a second run or
        ' pick another file.
        btnSeparate.Enabled = False
        btnSelectInputFile.Enabled = False

        ' Using disposes the parser even if an exception escapes the loop, which covers exceptions
        ' other than the ones caught per row.
        currentReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(inputFile)
        Using currentReader
            currentReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            currentReader.SetDelimiters(",")
            ' Each run starts filling myCAN_Data from slot 0, so rows from an earlier run are
            ' overwritten.
            myCAN_Counter = 0
            Do While Not currentReader.EndOfData
                ' Malformed lines, and rows whose fields do not convert, are reported and
                ' skipped.
                Try
                    ' Lets the form repaint and show the "Busy" caption while a long file is being
                    ' read.
                    Application.DoEvents()
                    Dim currentfields As String()
                    Dim currentfield As String
                    currentfields = currentReader.ReadFields()
                    ' A row whose first field is "Time Stamp" is the header, so the next row is
                    ' read in its place. If the header is the last line, ReadFields returns
                    ' Nothing and the next check ends the loop.
                    If currentfields(0) = "Time Stamp" Then currentfields = currentReader.ReadFields()
                    If currentfields Is Nothing Then Exit Do
                    ' The slot is cleared first, so a byte that the row leaves empty is written as 00.
                    myCAN_Data(myCAN_Counter) = Nothing
                    Dim currentIndex As Integer = 0

                    'Decode Line into Can Data Structure
                    For Each currentfield In currentfields
                        ' currentIndex is the field's column position and picks which member of
                        ' the slot receives it.
                        Select Case currentIndex
                            Case 0
                                ' Round-tripping through Int64 drops leading zeros, so "000123"
                                ' becomes "123". A non-numeric stamp raises FormatException, and
                                ' the row is skipped.
                                myCAN_Data(myCAN_Counter).can_us = Convert.ToInt64(currentfield).ToString
                            Case 1
                                myCAN_Data(myCAN_Counter).can_ID = currentfield
                            Case 2
                                ' Only the exact lowercase words are mapped to 0 and 1. Any other
                                ' text is stored as it stands in can_RTR.
                                If currentfield = "false" Then currentfield = 0
                                If currentfield = "true" Then currentfield = 1
                                myCAN_Data(myCAN_Counter).can_RTR = currentfield
                            Case 3
                                myCAN_Data(myCAN_Counter).can_IDE = currentfield
                            Case 4
                                myCAN_Data(myCAN_Counter).can_DLC = currentfield
                            Case 5
                                ' Bytes are parsed as base 16, so "1F" is stored as 31.
                                myCAN_Data(myCAN_Counter).can_D0 = Convert.ToUInt16(currentfield, 16)
                            Case 6
                                ' An empty byte field leaves the cleared slot's 0.
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D1 = Convert.ToUInt16(currentfield, 16)
                            Case 7
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D2 = Convert.ToUInt16(currentfield, 16)
                            Case 8
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D3 = Convert.ToUInt16(currentfield, 16)
                            Case 9
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D4 = Convert.ToUInt16(currentfield, 16)
                            Case 10
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D5 = Convert.ToUInt16(currentfield, 16)
                            Case 11
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D6 = Convert.ToUInt16(currentfield, 16)
                            Case 12
                                If currentfield = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D7 = Convert.ToUInt16(currentfield, 16)
                            Case Else
                                ' Fields past index 12, such as the empty one after a trailing
                                ' comma, are ignored.
                                Exit For
                        End Select
                        currentIndex = currentIndex + 1
                    Next

                    'Re-create Text line and write that into the output file
                    myLine = ""
                    Dim outRTR As String = ""

                    ' RTR is written back as the words it was read from, so 0 becomes "false" and
                    ' anything else becomes "true".
                    If myCAN_Data(myCAN_Counter).can_RTR = 0 Then
                        outRTR = "false"
                    Else
                        outRTR = "true"
                    End If

                    ' The ID is left-padded to three characters, so "7E" becomes "07E". The DLC is
                    ' written with Hex, and each data byte is written as two hex digits, so 10
                    ' becomes "0A" and 31 becomes "1F".
                    myLine = myLine & myCAN_Data(myCAN_Counter).can_us & "," _
                    & myCAN_Data(myCAN_Counter).can_ID.PadLeft(3, "0") & "," _
                    & outRTR & "," _
                    & myCAN_Data(myCAN_Counter).can_IDE & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_DLC) & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D1).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D2).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D3).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D4).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D5).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D6).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D7).PadLeft(2, "0") & vbCrLf

                    'Work out where the data has to go
                    Select Case myCAN_Data(myCAN_Counter).can_IDE
                        ' The bus number in the IDE column picks the writer. A writer and its
                        ' header line are created only on that bus's first row, so a bus with no
                        ' rows gets no file.
                        Case 0
                            If Bus0Exists = False Then
                                ' The last four characters of the input path, normally its
                                ' extension, are cut off. For example, "C:\log.csv" becomes
                                ' "C:\log bus 0.TXT". Constructing a StreamWriter on an existing
                                ' file overwrites it.
                                Bus0 = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " bus 0.TXT")
                                Bus0.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                                Bus0Exists = True
                            End If
                            Bus0.Write(myLine)
                        Case 1
                            If Bus1Exists = False Then
                                Bus1 = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " bus 1.TXT")
                                Bus1.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                                Bus1Exists = True
                            End If
                            Bus1.Write(myLine)
                        Case 2
                            If Bus2Exists = False Then
                                Bus2 = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " bus 2.TXT")
                                Bus2.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                                Bus2Exists = True
                            End If
                            Bus2.Write(myLine)
                        Case 3
                            If Bus3Exists = False Then
                                Bus3 = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " bus 3.TXT")
                                Bus3.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                                Bus3Exists = True
                            End If
                            Bus3.Write(myLine)
                        Case Else
                            ' Rows of any other bus are left out.
                    End Select

                    ' The counter advances only after the row has been routed. A row that lands in
                    ' the last slot is therefore still written before the limit check stops the
                    ' run.
                    myCAN_Counter = myCAN_Counter + 1

                    ' Once the buffer is full, the remaining rows are neither read nor written.
                    ' The writers opened so far are still closed below.
                    If myCAN_Counter >= maxCanData Then
                        MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical, "DATA ERROR")
                        Exit Do
                    End If

                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' TextFieldParser moves past the malformed line, so the loop carries on with
                    ' the next row.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException Or TypeOf ex Is InvalidCastException Or TypeOf ex Is ArgumentException
                    ' A row whose fields do not convert is skipped the same way.
                    MsgBox("A line is not valid and will be skipped: " & ex.Message)
                End Try
            Loop
            ' The explicit Close releases the input file before the writers are closed. Dispose at
            ' the end of Using then has nothing left to release.
            currentReader.Close()

            ' The Exists flags guard against closing writers that were never created. Closing
            ' flushes each file's buffered lines to disk.
            If Bus0Exists = True Then Bus0.Close()
            If Bus1Exists = True Then Bus1.Close()
            If Bus2Exists = True Then Bus2.Close()
            If Bus3Exists = True Then Bus3.Close()

            btnSeparate.Enabled = True
            ' The caption shows the run has finished. Separate stays disabled until a file is
            ' chosen again through checkFileAvailable.
            btnSeparate.Text = "Done"
            btnSeparate.Enabled = False
            ' Re-enabling file selection is the only way to start another run.
            btnSelectInputFile.Enabled = True

        End Using
    End Sub

End Class
