' Splits a comma-separated CAN log into two text files written beside the input. Choosing a file
' enables the convert button. The convert handler checks the eight byte filters, then parses each
' row into the myCAN_Data slot at myCAN_Counter and reformats it. A row goes to the "only" file
' when its ID equals the entered ID and every data byte passes its filter; every other row goes to
' the "removed" file. The reader, writers and formatted text are form fields used by one convert
' run at a time, and the run stops early once the counter reaches maxCanData.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Public Class frmRemoveID
    ''' <summary>
    ''' Path of the chosen log; an empty string means no usable file, which keeps Convert disabled.
    ''' </summary>
    Dim inputFile As String = ""

    ''' <summary>
    ''' Reader and both writers are created at the start of each convert run and closed at its end.
    ''' </summary>
    Dim MyReader As TextFieldParser
    ''' <summary>
    ''' Holds only the current row's formatted line, rebuilt for every row.
    ''' </summary>
    Dim myFileOutputText As String = ""
    Dim myStreamWriter As StreamWriter

    Dim myRemovedOutputText As String = ""
    Dim myRemovedStreamWriter As StreamWriter


    Private Sub btnSelectInputFile_Click(sender As Object, e As EventArgs) Handles btnSelectInputFile.Click
        ' A returned "ERROR" is treated as no selection, so the label clears and Convert is
        ' disabled.
        inputFile = GlobalVariables.OpenFile()
        If inputFile = "ERROR" Then
            inputFile = ""
        End If
        lblInputFile.Text = inputFile

        checkFileAvailable()
    End Sub

    Private Sub checkFileAvailable()
        ' Convert is enabled only for a non-empty path whose text is not "Select File".
        If inputFile <> "" And inputFile <> "Select File" Then
            btnConvert.Enabled = True
        Else
            btnConvert.Enabled = False
        End If
    End Sub

    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        Dim Removed As Boolean = False
        ' Each byte filter must be "??" or hex, as the row test below reads it.
        For Each filter As TextBox In {txtD0, txtD1, txtD2, txtD3, txtD4, txtD5, txtD6, txtD7}
            ' Accepts any text that parses as hex, such as "1F" or "a"; "0x1F", "" or "1G" stop
            ' the run before any file is opened.
            If filter.Text <> "??" And Not Integer.TryParse(filter.Text, Globalization.NumberStyles.HexNumber, Nothing, Nothing) Then
                MsgBox("Each byte filter must be ?? or a hex byte.", MsgBoxStyle.Exclamation, "Remove ID")
                Exit Sub
            End If
        Next
        btnConvert.Text = "Busy"
        btnConvert.Enabled = False
        btnSelectInputFile.Enabled = False

        MyReader = New TextFieldParser(inputFile)
        ' The path loses its last four characters before the suffix is added. For example,
        ' "C:\logs\run.csv" with ID "7E0" gives "C:\logs\run with 7E0 removed.TXT" here and
        ' "C:\logs\run 7E0 only.TXT" below.
        myStreamWriter = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " with " & txtID.Text & " removed.TXT")
        myRemovedStreamWriter = New StreamWriter(Mid(inputFile, 1, inputFile.Length - 4) & " " & txtID.Text & " only.TXT")

        Using (MyReader)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(New String() {","})
            ' Each run refills the buffer from slot 0.
            myCAN_Counter = 0

            While Not MyReader.EndOfData
                Try
                    ' Keeps the form responsive while a long log is read. Both buttons are
                    ' disabled, so neither a second run nor another file can start meanwhile.
                    Application.DoEvents()
                    Dim currentRow As String()
                    Dim currentField As String = ""
                    Dim fieldNumber As Integer

                    currentRow = MyReader.ReadFields()
                    ' A row starting with "Time Stamp" puts the fixed header in both outputs and
                    ' is replaced by the next row. If the header is the last line, ReadFields
                    ' returns Nothing and the loop ends below.
                    If currentRow(0) = "Time Stamp" Then
                        myStreamWriter.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbNewLine)
                        myRemovedStreamWriter.Write("Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbNewLine)
                        currentRow = MyReader.ReadFields()

                    End If
                    If currentRow Is Nothing Then Exit While
                    ' The slot is cleared first, so a byte that the row leaves empty is written and
                    ' matched as 00.
                    myCAN_Data(myCAN_Counter) = Nothing

                    fieldNumber = 0
                    For Each currentField In currentRow

                        Select Case fieldNumber
                            Case 0
                                With myCAN_Data(myCAN_Counter)
                                    ' Going through Int64 drops leading zeros ("000123" becomes
                                    ' "123"). A non-integer stamp such as "1.5" throws a
                                    ' FormatException, and that row is skipped.
                                    .can_us = Convert.ToInt64(currentField).ToString
                                End With
                            Case 1
                                myCAN_Data(myCAN_Counter).can_ID = currentField
                            Case 2
                                ' The text "false" or "true" is stored as "0" or "1". The check is
                                ' case-sensitive, so other spellings are stored unchanged.
                                If currentField = "false" Then
                                    currentField = 0
                                End If
                                If currentField = "true" Then
                                    currentField = 1
                                End If
                                myCAN_Data(myCAN_Counter).can_RTR = currentField
                            Case 3
                                myCAN_Data(myCAN_Counter).can_IDE = currentField
                            Case 4
                                myCAN_Data(myCAN_Counter).can_DLC = currentField
                            Case 5
                                ' The first byte is parsed with no empty check, so a row with an
                                ' empty D0 throws and is skipped. Hex values up to FFFF fit the
                                ' UInt16.
                                myCAN_Data(myCAN_Counter).can_D0 = Convert.ToUInt16(currentField, 16)
                            Case 6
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

                        fieldNumber = fieldNumber + 1
                    Next

                    Dim currentBit As String = ""

                    myFileOutputText = ""
                    ' The stored flag is turned back into text: 0 is written as "false" and
                    ' anything else as "true".
                    If myCAN_Data(myCAN_Counter).can_RTR = 0 Then
                        currentBit = "false"
                    Else
                        currentBit = "true"
                    End If
                    ' The ID is left-padded to three characters, DLC is written in hex, and each
                    ' byte becomes two hex digits. For example, ID "7", DLC 8 and D0 10 give
                    ' "007,...,8,0A,...".
                    myFileOutputText += myCAN_Data(myCAN_Counter).can_us & "," & myCAN_Data(myCAN_Counter).can_ID.PadLeft(3, "0") & "," & currentBit & "," & myCAN_Data(myCAN_Counter).can_IDE & "," & Hex(myCAN_Data(myCAN_Counter).can_DLC) & "," & Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D1).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D2).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D3).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D4).PadLeft(2, "0") & "," _
                    & Hex(myCAN_Data(myCAN_Counter).can_D5).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D6).PadLeft(2, "0") & "," & Hex(myCAN_Data(myCAN_Counter).can_D7).PadLeft(2, "0") & vbNewLine

                    ' Cleared for every row, so a match on an earlier row cannot carry over.
                    Removed = False

                    ' The ID is compared as an exact string with the unpadded field. A row ID "7"
                    ' matches "7", but not "007" or a different letter case.
                    If myCAN_Data(myCAN_Counter).can_ID = txtID.Text Then

                        ' Each filter is either "??", which matches any value, or a hex byte
                        ' compared numerically. All eight must pass. For example, filters 02 ?? ??
                        ' ?? ?? ?? ?? ?? match any row of this ID whose D0 is 2.
                        If txtD0.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D0 = CInt("&H" & txtD0.Text) Then
                            If txtD1.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D1 = CInt("&H" & txtD1.Text) Then
                                If txtD2.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D2 = CInt("&H" & txtD2.Text) Then
                                    If txtD3.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D3 = CInt("&H" & txtD3.Text) Then
                                        If txtD4.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D4 = CInt("&H" & txtD4.Text) Then
                                            If txtD5.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D5 = CInt("&H" & txtD5.Text) Then
                                                If txtD6.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D6 = CInt("&H" & txtD6.Text) Then
                                                    If txtD7.Text = "??" OrElse myCAN_Data(myCAN_Counter).can_D7 = CInt("&H" & txtD7.Text) Then
                                                        Removed = True
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                    ' Matching rows go to the "only" file. Every other row goes to the "removed"
                    ' file, including rows with other IDs.
                    If Removed Then
                        myRemovedStreamWriter.Write(myFileOutputText)
                    Else
                        myStreamWriter.Write(myFileOutputText)
                    End If

                    myCAN_Counter = myCAN_Counter + 1

                    ' The counter advances only for rows that were written. At maxCanData the loop
                    ' stops, the remaining rows go to neither file, and the close and button reset
                    ' below still run.
                    If myCAN_Counter >= maxCanData Then
                        MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical, "DATA ERROR")
                        Exit While

                    End If

                Catch ex As MalformedLineException
                    ' Both catches resume with the next row without advancing the counter, so the
                    ' skipped row's slot is reused.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                Catch ex As Exception When TypeOf ex Is FormatException Or TypeOf ex Is OverflowException Or TypeOf ex Is InvalidCastException Or TypeOf ex Is ArgumentException
                    ' A row whose fields do not convert is skipped the same way.
                    MsgBox("A line is not valid and will be skipped: " & ex.Message)
                End Try
            End While
            ' Closing the writers flushes both outputs; the Using block then disposes the reader
            ' again.
            MyReader.Close()
            myStreamWriter.Close()
            myRemovedStreamWriter.Close()


            ' Convert stays disabled and shows "Done" until a new file is chosen, which calls
            ' checkFileAvailable again.
            btnConvert.Enabled = True
            btnConvert.Text = "Done"
            btnConvert.Enabled = False
            btnSelectInputFile.Enabled = True
        End Using

    End Sub

End Class
