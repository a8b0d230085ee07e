' Converts a comma-separated CAN log into a new text file in which each frame's IDE value is
' raised by one and written under a Bus column. Choosing a file stores its path in inputFile, and
' Convert is enabled only while a path is present. Converting reads the file row by row with
' TextFieldParser and parses each row into the next slot of the shared myCAN_Data buffer. It then
' formats that slot as an output line and appends it to a file created beside the input on the
' first good row. Rows that fail to convert are reported and skipped, and the run stops early once
' the buffer fills.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class frmConvertBuses
    ''' <summary>
    ''' Path shared by the select and convert handlers; an empty string means no file is chosen.
    ''' </summary>
    Dim inputFile As String = ""

    Private Sub btnSelectInputFile_Click(sender As Object, e As EventArgs) Handles btnSelectInputFile.Click
        inputFile = OpenFile()
        ' A result of "ERROR" from OpenFile is treated the same as no selection, so the label is
        ' cleared and Convert stays disabled.
        If inputFile = "ERROR" Then
            inputFile = ""
        End If
        lblInputFile.Text = inputFile
        checkFileAvailable()
    End Sub

    Private Sub checkFileAvailable()
        ' The label's placeholder text "Select File" is also treated as no file.
        If inputFile <> "" And inputFile <> "Select File" Then
            btnConvert.Enabled = True
        Else
            btnConvert.Enabled = False
        End If
    End Sub

    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click

        Dim myCSVFileParser As TextFieldParser
        Dim nextLine As String = ""

        Dim convertedFile As StreamWriter
        Dim convertedFileOpen As Boolean = False


        btnConvert.Text = "Busy"
        btnConvert.Enabled = False
        btnSelectInputFile.Enabled = False

        ' CSV Logging File Selection
        myCSVFileParser = New TextFieldParser(inputFile)
        Using myCSVFileParser
            myCSVFileParser.TextFieldType = FieldType.Delimited
            myCSVFileParser.SetDelimiters(",")
            ' Resetting the counter makes each run fill the buffer from its first slot.
            myCAN_Counter = 0
            While Not myCSVFileParser.EndOfData
                Try
                    ' This keeps the form responsive during a long file. Both buttons were
                    ' disabled first so neither a second run nor another file can start meanwhile.
                    Application.DoEvents()
                    Dim fields As String() = myCSVFileParser.ReadFields()

                    ' A header row is skipped by reading the next row in its place; if the file
                    ' holds only the header, ReadFields returns Nothing and the loop ends.
                    If fields(0) = "Time Stamp" Then fields = myCSVFileParser.ReadFields()
                    If fields Is Nothing Then Exit While
                    ' The slot is cleared first, so a byte that the row leaves empty is written as 00.
                    myCAN_Data(myCAN_Counter) = Nothing

                    Dim tString As String = ""
                    Dim thisToken As Integer = 0
                    For Each tString In fields
                        Select Case thisToken
                            Case 0 'Time Stamp as Unsigned Int
                                With myCAN_Data(myCAN_Counter)
                                    ' The round trip through Int64 drops leading zeros, so "00123"
                                    ' is written as "123", and non-numeric text raises
                                    ' FormatException, which skips the row.
                                    .can_us = Convert.ToInt64(tString).ToString
                                End With
                            Case 1 'Identifier
                                myCAN_Data(myCAN_Counter).can_ID = tString
                            Case 2 'Remote Request
                                ' Text booleans become 0 or 1 here and are turned back into
                                ' "false" or "true" when the line is written.
                                If tString = "false" Then
                                    tString = 0
                                End If
                                If tString = "true" Then
                                    tString = 1
                                End If
                                myCAN_Data(myCAN_Counter).can_RTR = tString
                            Case 3 'IDE
                                myCAN_Data(myCAN_Counter).can_IDE = tString
                            Case 4 'Data Length Code
                                myCAN_Data(myCAN_Counter).can_DLC = tString
                            Case 5
                                ' Data bytes are read as hexadecimal, so "1F" is stored as 31 and
                                ' written back by Hex as "1F".
                                myCAN_Data(myCAN_Counter).can_D0 = Convert.ToUInt16(tString, 16)
                            Case 6 'Data Byte 1
                                ' An empty byte field leaves the cleared slot's 0.
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D1 = Convert.ToUInt16(tString, 16)
                            Case 7
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D2 = Convert.ToUInt16(tString, 16)
                            Case 8
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D3 = Convert.ToUInt16(tString, 16)
                            Case 9
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D4 = Convert.ToUInt16(tString, 16)
                            Case 10
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D5 = Convert.ToUInt16(tString, 16)
                            Case 11
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D6 = Convert.ToUInt16(tString, 16)
                            Case 12
                                If tString = "" Then Exit Select
                                myCAN_Data(myCAN_Counter).can_D7 = Convert.ToUInt16(tString, 16)
                            Case Else
                                ' Fields past D8, such as the empty one after a trailing comma,
                                ' are ignored.
                                Exit For
                        End Select
                        thisToken += 1
                    Next

                    nextLine = ""
                    Dim tRTR As String = ""
                    ' Any nonzero RTR value is written as "true".
                    If myCAN_Data(myCAN_Counter).can_RTR = 0 Then
                        tRTR = "false"
                    Else
                        tRTR = "true"
                    End If

                    ' This shift turns the input IDE value into the output bus number, so 0
                    ' becomes 1 and 1 becomes 2.
                    myCAN_Data(myCAN_Counter).can_IDE = myCAN_Data(myCAN_Counter).can_IDE + 1

                    ' The ID is padded to three characters ("7" gives "007") and each byte to two
                    ' hex digits (10 gives "A", then "0A"), while DLC is written in hex without
                    ' padding.
                    nextLine &= myCAN_Data(myCAN_Counter).can_us & "," _
                                & myCAN_Data(myCAN_Counter).can_ID.PadLeft(3, "0") & "," _
                                & tRTR & "," _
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

                    ' The output file is created only after the first row converts, so a file with
                    ' no valid rows produces no output.
                    If convertedFileOpen = False Then
                        ' The last four characters of the input path are dropped before the suffix
                        ' is added, so "log.csv" becomes "log New Bus Numbers.TXT".
                        convertedFile = New System.IO.StreamWriter(Mid(inputFile, 1, (inputFile.Length - 4)) & " New Bus Numbers.TXT")
                        convertedFile.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf)
                        convertedFileOpen = True
                    End If

                    convertedFile.Write(nextLine)

                    myCAN_Counter += 1
                    ' Reaching maxCanData stops reading, and the rows written so far are kept in
                    ' the output.
                    If myCAN_Counter >= maxCanData Then
                        MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical, "DATA ERROR")
                        Exit While
                    End If
                Catch ex As MalformedLineException
                    ' The parser's message is used to name the bad line.
                    MsgBox("Line " & ex.Message &
                    "is not valid and will be skipped.")
                Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException Or TypeOf ex Is InvalidCastException Or TypeOf ex Is ArgumentException
                    ' A row whose fields do not convert is skipped the same way.
                    MsgBox("A line is not valid and will be skipped: " & ex.Message)
                End Try
            End While
            myCSVFileParser.Close()

            ' Only a writer that was actually opened is closed.
            If convertedFileOpen = True Then
                convertedFile.Close()
            End If
            btnConvert.Enabled = True

            ' Capture Complete
            btnConvert.Text = "Done"
            ' Convert ends disabled, so a new run needs a file to be selected again, and that
            ' selection re-enables the button through checkFileAvailable.
            btnConvert.Enabled = False
            btnSelectInputFile.Enabled = True

        End Using

    End Sub

End Class
