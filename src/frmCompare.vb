' Compares two comma-separated CAN capture logs shown side by side in two rich text boxes.
' AnalyseData reads each file into its own table, kept sorted by ID and then bus, where each
' record sums up the values each data byte took across the log. CompareResults then merges the two
' tables row by row, and CompareAndFormatID with CompareAndFormatData write each padded row and
' colour it white, pink or red. The module fields txtPosition, missingID and the two start indexes
' carry the current row between those three methods, so they are set before each row is written.
' The Same flag left on each record is later read by cleanseResults2, which rewrites file 2
' keeping only lines whose ID and bus did not match, so Cleanse is enabled only after a compare
' has run.
Imports System.IO
Imports Freelander2_CAN_Sniffer.GlobalVariables

Public Class frmCompare

    ''' <summary>
    ''' Declared with lParam ByRef as a Point so the rich edit control can write its scroll position
    ''' into it for EM_GETSCROLLPOS and read it back for EM_SETSCROLLPOS.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageW" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Point) As Integer
    Private Const WM_USER As Integer = 1024
    Private Const EM_GETSCROLLPOS As Integer = WM_USER + 221
    Private Const EM_SETSCROLLPOS As Integer = WM_USER + 222

    'compare file global variables
    Dim compareFilename1 As String = ""
    Dim compareFilename2 As String = ""
    ''' <summary>
    ''' Result for the whole current row, copied by CompareAndFormatID into the Same flag of both
    ''' records.
    ''' </summary>
    Dim LineCompareEqual As Boolean = True
    Dim DataCompareEqual As Boolean = True
    ''' <summary>
    ''' Row index, in both boxes, of the row being written; CompareResults sets it and the
    ''' formatting methods use it as the line index to find that row's text.
    ''' </summary>
    Dim txtPosition As Integer = 0
    ''' <summary>
    ''' Character index in each box where the next background colouring starts; CompareAndFormatID
    ''' sets it to the row start and CompareAndFormatData moves it past fields already coloured.
    ''' </summary>
    Dim myStartIndex1 As Integer = 0
    Dim myStartIndex2 As Integer = 0
    ''' <summary>
    ''' Read by CompareAndFormatID and CompareAndFormatData to decide which box gets real fields and
    ''' which colour a row takes; reset to 0 by CompareResults before every row.
    ''' </summary>
    Dim missingID As Integer = 0

    ''' <summary>
    ''' Builds one table record per distinct ID and bus, or per combined ID in FL2 special mode, and
    ''' keeps the table sorted by inserting each new record in its place. Each data byte column
    ''' keeps a summary of the values seen: one value, two or three sorted values joined by "/", or
    ''' the markers "+", "++" and "*" once more values turn up.
    ''' </summary>
    Public Sub AnalyseData(array() As ANALYSIS_RESULTS, filename As String, special_FL2 As Boolean, myTextbox As RichTextBox)

        ' Marks the first 500 slots unused with the "1000" sentinel, which the search below and
        ' every later walk over the table stop at.
        For i = 0 To 499
            array(i).ID = "1000"
            array(i).D0 = "1000"
            array(i).D1 = "1000"
            array(i).D2 = "1000"
            array(i).D3 = "1000"
            array(i).D4 = "1000"
            array(i).D5 = "1000"
            array(i).D6 = "1000"
            array(i).D7 = "1000"
            array(i).Same = False
        Next

        'analyse file line by line
        Using MyFileReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)

            Dim currentLine As String()
            Dim FoundAtPosition As Integer
            Dim NextFreePosition As Integer
            Dim lineCount As Integer

            Dim myID As String
            Dim myBus As Byte
            Dim temp As String
            Dim myD0 As String
            Dim element As Integer
            Dim myD1 As String
            Dim foundFlag As Boolean

            MyFileReader.TextFieldType = FileIO.FieldType.Delimited
            MyFileReader.SetDelimiters(",")

            FoundAtPosition = 0
            NextFreePosition = 0
            lineCount = 0

            Do While Not MyFileReader.EndOfData
                Try

                    currentLine = MyFileReader.ReadFields()

                    'ignore 1st line
                    If currentLine(0) = "Time Stamp" Then currentLine = MyFileReader.ReadFields()
                    ' ReadFields returns Nothing when the header was the last line, so a file
                    ' holding only a header ends the loop here.
                    If currentLine Is Nothing Then Exit Do

                    ' First pass only picks out ID, bus and, in FL2 special mode, D0 and D1 from
                    ' fields 1, 3, 5 and 6; without the special mode it stops after the bus field.
                    temp = ""
                    element = 0
                    'find ID and Bus values
                    For Each temp In currentLine
                        If element = 1 Then myID = temp
                        If element = 3 Then
                            myBus = temp
                            If Not special_FL2 Then Exit For
                        End If
                        If element = 5 Then myD0 = temp
                        If element = 6 Then
                            myD1 = temp
                            Exit For
                        End If
                        element = element + 1
                    Next
                    'adjust value of ID to be concatonation in FL2 special
                    If special_FL2 Then
                        ' For example ID "400" with D0 "0A" becomes "400_0A", and ID "4EC" with D1
                        ' "12" becomes "4EC_12", so each such data value gets a record of its own.
                        If myID = "400" Or myID = "401" Or myID = "405" _
                            Or myID = "407" Then
                            myID = myID & "_" & myD0
                        End If
                        If myID = "4EC" Then
                            myID = myID & "_" & myD1
                        End If
                    End If

                    ' Linear search from slot 0: it ends at the first unused slot or at the first
                    ' record that sorts after the new key, both meaning insert here with foundFlag
                    ' True, or at an exact ID and bus match, which updates that record in place.
                    foundFlag = False
                    FoundAtPosition = 0
                    For i = 0 To 9999999
                        If array(i).ID = "1000" Then
                            foundFlag = True
                            Exit For
                        End If

                        ' Keys sort by ID as strings first, so "1A0" comes before "400", and for
                        ' equal IDs by bus, so one ID seen on two buses gives two adjacent
                        ' records.
                        If myID < array(i).ID Or (myID = array(i).ID And myBus < array(i).Bus) Then
                            foundFlag = True
                            Exit For
                        End If

                        If array(i).ID = myID And array(i).Bus = myBus Then
                            Exit For
                        End If
                        FoundAtPosition = FoundAtPosition + 1
                        If FoundAtPosition > NextFreePosition Then NextFreePosition = FoundAtPosition
                    Next

                    ' NextFreePosition holds the number of records, which is also the index of the
                    ' sentinel slot that ends the table.
                    If foundFlag Then
                        'create new record
                        For i = NextFreePosition + 1 To FoundAtPosition + 1 Step -1
                            array(i) = array(i - 1)
                        Next
                        NextFreePosition = NextFreePosition + 1
                        If FoundAtPosition = -1 Then FoundAtPosition = 0
                        ' "1001" marks a freshly made record so UpdateValue takes the first data
                        ' values as they are instead of merging them; the ID itself is overwritten
                        ' from field 1 below.
                        array(FoundAtPosition).ID = "1001"
                        array(FoundAtPosition).D0 = "1000"
                        array(FoundAtPosition).D1 = "1000"
                        array(FoundAtPosition).D2 = "1000"
                        array(FoundAtPosition).D3 = "1000"
                        array(FoundAtPosition).D4 = "1000"
                        array(FoundAtPosition).D5 = "1000"
                        array(FoundAtPosition).D6 = "1000"
                        array(FoundAtPosition).D7 = "1000"
                    End If

                    'update array with values
                    element = 0
                    ' Second pass writes every field of the line into the record: the possibly
                    ' combined ID from the first pass, the bus, and each data byte merged through
                    ' UpdateValue.
                    For Each temp In currentLine

                        Select Case element
                            Case 0
                                ' Time stamp, RTR and DLC keep only the value from the last line
                                ' seen for this ID and bus.
                                array(FoundAtPosition).ms = temp

                            Case 1
                                array(FoundAtPosition).ID = myID

                            Case 2
                                array(FoundAtPosition).RTR = temp

                            Case 3
                                array(FoundAtPosition).Bus = temp

                            Case 4
                                array(FoundAtPosition).DLC = temp

                            Case 5
                                array(FoundAtPosition).D0 = UpdateValue(array(FoundAtPosition).D0, temp, array(FoundAtPosition).ID)

                            Case 6
                                array(FoundAtPosition).D1 = UpdateValue(array(FoundAtPosition).D1, temp, array(FoundAtPosition).ID)

                            Case 7
                                array(FoundAtPosition).D2 = UpdateValue(array(FoundAtPosition).D2, temp, array(FoundAtPosition).ID)

                            Case 8
                                array(FoundAtPosition).D3 = UpdateValue(array(FoundAtPosition).D3, temp, array(FoundAtPosition).ID)

                            Case 9
                                array(FoundAtPosition).D4 = UpdateValue(array(FoundAtPosition).D4, temp, array(FoundAtPosition).ID)

                            Case 10
                                array(FoundAtPosition).D5 = UpdateValue(array(FoundAtPosition).D5, temp, array(FoundAtPosition).ID)

                            Case 11
                                array(FoundAtPosition).D6 = UpdateValue(array(FoundAtPosition).D6, temp, array(FoundAtPosition).ID)

                            Case 12
                                array(FoundAtPosition).D7 = UpdateValue(array(FoundAtPosition).D7, temp, array(FoundAtPosition).ID)

                            Case Else
                                ' Fields past D8, such as the empty one after a trailing comma,
                                ' are ignored.
                                Exit For

                        End Select
                        element = element + 1
                    Next
                    lineCount = lineCount + 1
                    ' Lets the form repaint and handle input every 20 lines while a long file is
                    ' read.
                    If lineCount Mod 20 = 0 Then Application.DoEvents()

                    If FoundAtPosition >= 10000000 Then
                        MsgBox("**** TOO MUCH DATA, INCREASE BUFFER SIZE ****", MsgBoxStyle.Critical, "DATA ERROR")
                        Exit Do
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' A malformed line only costs that line; the loop carries on with the next
                    ' one.
                    MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                End Try
            Loop
            Application.DoEvents()

        End Using


    End Sub

    ''' <summary>
    ''' Folds a new byte value into the summary held for one data column. The summary grows from one
    ''' value to two and then three sorted values joined by "/"; a fourth distinct value turns it
    ''' into "+", which becomes "++" and then "*" on the next two lines whatever their values.
    ''' Example: 05, 03, 05, 07, 09 give "05", "03/05", "03/05", "03/05/07", "+". A stored summary
    ''' of any other length gives "ERROR".
    ''' </summary>
    Private Function UpdateValue(ByVal canCurrentData As String, ByVal newValue As String, ByVal canID As String) As String

        ' Either sentinel means no value has been stored for this column yet, so the new value is
        ' taken as it is.
        If canCurrentData = "1000" Or canCurrentData = "1001" Then
            UpdateValue = newValue
        ElseIf canCurrentData = "*" Then
            UpdateValue = "*"
        ElseIf canCurrentData = "+" Then
            UpdateValue = "++"
        ElseIf canCurrentData = "++" Then
            UpdateValue = "*"
        ElseIf canCurrentData.Length = 2 Then
            If canCurrentData.Substring(0, 2) = newValue Then
                UpdateValue = canCurrentData
            Else
                UpdateValue = SortValue(canCurrentData & "/" & newValue)
            End If


        ElseIf canCurrentData.Length = 5 Then
            If canCurrentData.Substring(0, 2) = newValue Or canCurrentData.Substring(3, 2) = newValue Then
                UpdateValue = canCurrentData
            Else
                UpdateValue = SortValue(canCurrentData & "/" & newValue)
            End If

        ElseIf canCurrentData.Length = 8 Then
            If canCurrentData.Substring(0, 2) = newValue Or canCurrentData.Substring(3, 2) = newValue Or _
                canCurrentData.Substring(6, 2) = newValue Then
                UpdateValue = canCurrentData
            Else
                UpdateValue = "+"
            End If
        Else
            UpdateValue = "ERROR"
        End If
    End Function

    ''' <summary>
    ''' Orders the two or three two-character values of a "/"-joined string by string comparison.
    ''' The three-value case relies on the first two already being in order, as UpdateValue passes a
    ''' pair that was sorted here before plus one new value; one swap of the last two and then of
    ''' the first two is then enough. Example: "05/07/03" becomes 05,03,07 and then 03,05,07, giving
    ''' "03/05/07".
    ''' </summary>
    Private Function SortValue(ByVal value As String) As String
        Dim PartA As String = ""
        Dim PartB As String = ""
        Dim PartC As String = ""
        Dim temp As String

        PartA = value.Substring(0, 2)
        PartB = value.Substring(3, 2)
        If value.Length = 5 Then
            If PartA > PartB Then
                SortValue = PartB & "/" & PartA
            Else
                SortValue = value
            End If
        Else
            PartC = value.Substring(6, 2)
            If PartB > PartC Then
                temp = PartB
                PartB = PartC
                PartC = temp
            End If
            If PartA > PartB Then
                temp = PartA
                PartA = PartB
                PartB = temp
            End If
            SortValue = PartA & "/" & PartB & "/" & PartC
        End If

    End Function

    ''' <summary>
    ''' Walks both sorted tables together like a merge and writes one row per step to each box, so
    ''' row txtPosition lines up across both panes. missingID 0 means both tables hold the ID and
    ''' bus, 2 means only file 1 has it, and 1 means only file 2 has it. Once table 2 is at its first
    ''' unused slot, file 2 lacks every ID left in table 1. The walk stops at the first unused slot
    ''' in table 1 or after 501 rows.
    ''' </summary>
    Private Sub CompareResults()

        Dim countArray1, countArray2 As Integer
        Dim textCount2 As Integer

        countArray1 = 0
        countArray2 = 0
        textCount2 = 0

        ' Each pass writes one row to each box and advances one or both table indexes, so
        ' textCount2 equals the number of rows written so far.
        Do
            missingID = 0
            txtPosition = textCount2

            If myAnalysisResults1(countArray1).ID = "1000" Then Exit Do

            If myAnalysisResults1(countArray1).ID = myAnalysisResults2(countArray2).ID And
                myAnalysisResults1(countArray1).Bus = myAnalysisResults2(countArray2).Bus Then
                'They are equal
                CompareAndFormatID(countArray1, countArray2)
                countArray1 = countArray1 + 1
                countArray2 = countArray2 + 1

            ElseIf myAnalysisResults2(countArray2).ID = "1000" Or
                    myAnalysisResults1(countArray1).ID < myAnalysisResults2(countArray2).ID Or
                    (myAnalysisResults1(countArray1).ID = myAnalysisResults2(countArray2).ID And
                    myAnalysisResults1(countArray1).Bus < myAnalysisResults2(countArray2).Bus) Then
                'Netfile is missing a ID 
                missingID = 2
                CompareAndFormatID(countArray1, countArray2)
                Application.DoEvents()
                ' Only table 1 moves on; the record at countArray2 still waits to be matched
                ' against later records of table 1.
                countArray1 = countArray1 + 1

            Else
                'Master is missing a id
                missingID = 1
                CompareAndFormatID(countArray1, countArray2)
                Application.DoEvents()
                ' Only table 2 moves on, the mirror of the case above.
                countArray2 = countArray2 + 1
            End If
            textCount2 = textCount2 + 1

        Loop While textCount2 <= 500
    End Sub


    ''' <summary>
    ''' Writes one row for the current pair to both boxes and colours it. The Same flag stored on
    ''' both records is what cleanseResults2 later uses to drop matched lines from file 2, and
    ''' PadValue may clear it again for fields holding "+" or "*". The bus and ID columns go first;
    ''' the data columns are appended and coloured field by field in CompareAndFormatData.
    ''' </summary>
    Private Sub CompareAndFormatID(Position1 As Integer, Position2 As Integer)

        'compare all the data fields; a record that one file lacks never counts as the same
        If missingID <> 0 Or
            Compare(myAnalysisResults1(Position1).DLC, myAnalysisResults2(Position2).DLC) = False Or
            Compare(myAnalysisResults1(Position1).D0, myAnalysisResults2(Position2).D0) = False Or
            Compare(myAnalysisResults1(Position1).D1, myAnalysisResults2(Position2).D1) = False Or
            Compare(myAnalysisResults1(Position1).D2, myAnalysisResults2(Position2).D2) = False Or
            Compare(myAnalysisResults1(Position1).D3, myAnalysisResults2(Position2).D3) = False Or
            Compare(myAnalysisResults1(Position1).D4, myAnalysisResults2(Position2).D4) = False Or
            Compare(myAnalysisResults1(Position1).D5, myAnalysisResults2(Position2).D5) = False Or
            Compare(myAnalysisResults1(Position1).D6, myAnalysisResults2(Position2).D6) = False Or
            Compare(myAnalysisResults1(Position1).D7, myAnalysisResults2(Position2).D7) = False Then
            LineCompareEqual = False
        Else
            LineCompareEqual = True
        End If
        'store compare results so we can refer to the same for entire ID/Bus data
        myAnalysisResults1(Position1).Same = LineCompareEqual
        myAnalysisResults2(Position2).Same = LineCompareEqual


        ' The new row starts on the empty line left after the previous row's line break, so its
        ' first character index is where colouring begins.
        If txtPosition = 0 Then
            myStartIndex1 = rtxtCompareFilename1.SelectionStart
            myStartIndex2 = rtxtCompareFilename2.SelectionStart
        Else
            myStartIndex1 = rtxtCompareFilename1.GetFirstCharIndexFromLine(txtPosition)
            myStartIndex2 = rtxtCompareFilename2.GetFirstCharIndexFromLine(txtPosition)
        End If

        ' The side that lacks the record gets no bus, ID or data. A filler of the same width is
        ' written first instead, so both rows stay the same length and the data fields' colouring
        ' finds a line in both boxes.
        If missingID = 1 Then
            rtxtCompareFilename1.AppendText("|                                                                                  |")
        End If
        If missingID = 2 Then
            rtxtCompareFilename2.AppendText("|                                                                                  |")
        End If
        If Not missingID = 1 Then
            rtxtCompareFilename1.AppendText("|")
            rtxtCompareFilename1.AppendText(myAnalysisResults1(Position1).Bus.ToString)
            rtxtCompareFilename1.AppendText("|")
            rtxtCompareFilename1.AppendText(PadValue(myAnalysisResults1(Position1).ID, True, Position1, Position2))
            rtxtCompareFilename1.AppendText("|")
        End If

        If Not missingID = 2 Then
            rtxtCompareFilename2.AppendText("|")
            rtxtCompareFilename2.AppendText(myAnalysisResults2(Position2).Bus.ToString)
            rtxtCompareFilename2.AppendText("|")
            rtxtCompareFilename2.AppendText(PadValue(myAnalysisResults2(Position2).ID, True, Position1, Position2))
            rtxtCompareFilename2.AppendText("|")
        End If

        ' DLC is treated as one more data column, so a DLC difference colours the row just as a
        ' byte difference does.
        CompareAndFormatData(myAnalysisResults1(Position1).DLC, Position1, myAnalysisResults2(Position2).DLC, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D0, Position1, myAnalysisResults2(Position2).D0, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D1, Position1, myAnalysisResults2(Position2).D1, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D2, Position1, myAnalysisResults2(Position2).D2, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D3, Position1, myAnalysisResults2(Position2).D3, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D4, Position1, myAnalysisResults2(Position2).D4, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D5, Position1, myAnalysisResults2(Position2).D5, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D6, Position1, myAnalysisResults2(Position2).D6, Position2)
        CompareAndFormatData(myAnalysisResults1(Position1).D7, Position1, myAnalysisResults2(Position2).D7, Position2)

        rtxtCompareFilename1.AppendText(vbCrLf)
        rtxtCompareFilename2.AppendText(vbCrLf)

        Application.DoEvents()

        ' Final colouring over the row from wherever CompareAndFormatData left myStartIndex: white
        ' when every field matched, pink when some field differed, red when one file lacks the
        ' record.
        If missingID = 0 Then
            If LineCompareEqual Then
                rtxtCompareFilename1.Select(myStartIndex1, rtxtCompareFilename1.Lines(txtPosition).Length)
                rtxtCompareFilename1.SelectionBackColor = Color.White
                rtxtCompareFilename2.Select(myStartIndex2, rtxtCompareFilename2.Lines(txtPosition).Length)
                rtxtCompareFilename2.SelectionBackColor = Color.White
            Else
                rtxtCompareFilename1.Select(myStartIndex1, rtxtCompareFilename1.Lines(txtPosition).Length)
                rtxtCompareFilename1.SelectionBackColor = Color.Pink
                rtxtCompareFilename2.Select(myStartIndex2, rtxtCompareFilename2.Lines(txtPosition).Length)
                rtxtCompareFilename2.SelectionBackColor = Color.Pink
            End If
        Else
            rtxtCompareFilename1.Select(myStartIndex1, rtxtCompareFilename1.Lines(txtPosition).Length)
            rtxtCompareFilename1.SelectionBackColor = Color.Red
            rtxtCompareFilename2.Select(myStartIndex2, rtxtCompareFilename2.Lines(txtPosition).Length)
            rtxtCompareFilename2.SelectionBackColor = Color.Red
        End If

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Appends one padded field to each box and colours it. On a mismatch the text from
    ''' myStartIndex is turned pink and myStartIndex moves to the row's end, so the red selection
    ''' after the append begins at the new field; the red step then leaves myStartIndex one
    ''' character before the row's end, on the field's closing "|". A record missing from one file
    ''' takes the red step for every field even when the values agree.
    ''' </summary>
    Private Sub CompareAndFormatData(myAnalysisResults1_Data As String, Position1 As Integer, myAnalysisResults2_Data As String, Position2 As Integer)
        'compare all the data fields
        If Compare(myAnalysisResults1_Data, myAnalysisResults2_Data) = False Then
            DataCompareEqual = False
            rtxtCompareFilename1.Select(myStartIndex1, rtxtCompareFilename1.Lines(txtPosition).Length)
            rtxtCompareFilename1.SelectionBackColor = Color.Pink
            rtxtCompareFilename2.Select(myStartIndex2, rtxtCompareFilename2.Lines(txtPosition).Length)
            rtxtCompareFilename2.SelectionBackColor = Color.Pink

            myStartIndex1 = rtxtCompareFilename1.GetFirstCharIndexFromLine(txtPosition) + rtxtCompareFilename1.Lines(txtPosition).Length
            myStartIndex2 = rtxtCompareFilename2.GetFirstCharIndexFromLine(txtPosition) + rtxtCompareFilename2.Lines(txtPosition).Length

        Else
            DataCompareEqual = True
        End If
        If Not missingID = 1 Then
            rtxtCompareFilename1.AppendText(PadValue(myAnalysisResults1_Data, True, Position1, Position2))
            rtxtCompareFilename1.AppendText("|")
        End If
        If Not missingID = 2 Then
            rtxtCompareFilename2.AppendText(PadValue(myAnalysisResults2_Data, True, Position1, Position2))
            rtxtCompareFilename2.AppendText("|")
        End If
        If Not DataCompareEqual Or Not missingID = 0 Then
            rtxtCompareFilename1.Select(myStartIndex1, rtxtCompareFilename1.Lines(txtPosition).Length)
            rtxtCompareFilename1.SelectionBackColor = Color.Red
            rtxtCompareFilename2.Select(myStartIndex2, rtxtCompareFilename2.Lines(txtPosition).Length)
            rtxtCompareFilename2.SelectionBackColor = Color.Red
            myStartIndex1 = rtxtCompareFilename1.GetFirstCharIndexFromLine(txtPosition) + rtxtCompareFilename1.Lines(txtPosition).Length - 1
            myStartIndex2 = rtxtCompareFilename2.GetFirstCharIndexFromLine(txtPosition) + rtxtCompareFilename2.Lines(txtPosition).Length - 1
            ' Reset so the next field is judged on its own values.
            DataCompareEqual = True
        End If

    End Sub

    ''' <summary>
    ''' Plain string equality, so "3" and "03" count as different values.
    ''' </summary>
    Private Function Compare(value1 As String, value2 As String)
        If value1 = value2 Then
            Compare = True
        Else

            Compare = False
        End If

    End Function

    ''' <summary>
    ''' Writes one line per record up to the first unused slot. PadValue is called with updateSame
    ''' False so showing a table never changes the Same flags.
    ''' </summary>
    Private Sub displayResultsArray(array() As ANALYSIS_RESULTS, ByVal myTextbox As RichTextBox)

        Dim temp As String = ""

        For position = 0 To 499
            If array(position).ID = "1000" Then Exit For
            temp = temp & "|"
            temp = temp & array(position).Bus.ToString
            temp = temp & "|"
            temp = temp & array(position).ID
            temp = temp & "|"
            temp = temp & array(position).DLC.ToString
            temp = temp & "|"
            temp = temp + PadValue(array(position).D0, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D1, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D2, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D3, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D4, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D5, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D6, False, 0, 0)
            temp = temp & "|"
            temp = temp + PadValue(array(position).D7, False, 0, 0)
            temp = temp & "|"
            temp = temp & vbCrLf
        Next
        myTextbox.Text = temp

    End Sub


    ''' <summary>
    ''' Pads a field to a fixed width so columns line up in both boxes: a two-character byte or "++"
    ''' to 8, "+" and "*" to 8, a "/"-joined pair to 8, and a four-character value such as the
    ''' "1000" sentinel to "  XXXX  ". Three sorted values are already 8 characters and pass
    ''' unchanged. Each check sees the value left by the one before, so a padded "+" is no longer
    ''' caught by the length checks below it.
    ''' </summary>
    Private Function PadValue(ByVal value As String, updateSame As Boolean, position1 As Integer, position2 As Integer)

        If value = "+" Or value = "*" Then
            value = "   " & value & "    "
            ' A byte that took more than three values cannot be shown as matching, so both records
            ' lose their Same flag and their lines are kept in a cleansed file.
            If updateSame Then
                myAnalysisResults1(position1).Same = False
                myAnalysisResults2(position2).Same = False
            End If
        End If
        If value.Length = 2 Then value = "   " & value & "   "
        ' In FL2 special mode plain three-character IDs get three trailing spaces, matching the
        ' six-character width of combined IDs such as "400_0A".
        If value.Length = 3 And cbxFL2Special.Checked Then value = value & "   "
        If value.Length = 4 Then value = "  XXXX  "
        If value.Length = 5 Then value = " " & value & "  "
        PadValue = value

    End Function


    ''' <summary>
    ''' Copies this box's scroll position to the other box so rows with the same index stay side by
    ''' side; the three handlers below do the same for the other box and for horizontal scrolling.
    ''' </summary>
    Private Sub rtxtCompareFilename1_VScroll(sender As Object, e As EventArgs) Handles rtxtCompareFilename1.VScroll
        Dim p As New Point
        SendMessage(rtxtCompareFilename1.Handle, EM_GETSCROLLPOS, 0, p)
        SendMessage(rtxtCompareFilename2.Handle, EM_SETSCROLLPOS, 0, p)
    End Sub

    Private Sub rtxtCompareFilename2_VScroll(sender As Object, e As EventArgs) Handles rtxtCompareFilename2.VScroll
        Dim p As New Point
        SendMessage(rtxtCompareFilename2.Handle, EM_GETSCROLLPOS, 0, p)
        SendMessage(rtxtCompareFilename1.Handle, EM_SETSCROLLPOS, 0, p)
    End Sub

    Private Sub rtxtCompareFilename1_HScroll(sender As Object, e As EventArgs) Handles rtxtCompareFilename1.HScroll
        Dim p As New Point
        SendMessage(rtxtCompareFilename1.Handle, EM_GETSCROLLPOS, 0, p)
        SendMessage(rtxtCompareFilename2.Handle, EM_SETSCROLLPOS, 0, p)
    End Sub

    Private Sub rtxtCompareFilename2_HScroll(sender As Object, e As EventArgs) Handles rtxtCompareFilename2.HScroll
        Dim p As New Point
        SendMessage(rtxtCompareFilename2.Handle, EM_GETSCROLLPOS, 0, p)
        SendMessage(rtxtCompareFilename1.Handle, EM_SETSCROLLPOS, 0, p)
    End Sub

    ''' <summary>
    ''' Only walks the table to the first unused slot and returns; it produces no output.
    ''' </summary>
    Private Sub debugResultsArray(array() As ANALYSIS_RESULTS)

        Dim count As Integer = 0
        For count = 0 To 499
            If array(count).ID = "1000" Then Exit Sub
        Next
    End Sub


    '*****************************************************************
    Private Sub btnCompareFilename1_Click(sender As Object, e As EventArgs) Handles btnCompareFilename1.Click
        ' Choosing a file updates the label and rechecks whether both files are now set.
        compareFilename1 = GlobalVariables.OpenFile()
        If compareFilename1 = "ERROR" Then compareFilename1 = ""
        lblCompareFilename1.Text = compareFilename1
        checkCompareAvailable()
    End Sub
    '*****************************************************************
    Private Sub btnCompareFilename2_Click(sender As Object, e As EventArgs) Handles btnCompareFilename2.Click
        compareFilename2 = GlobalVariables.OpenFile()
        If compareFilename2 = "ERROR" Then compareFilename2 = ""
        lblCompareFilename2.Text = compareFilename2
        checkCompareAvailable()
    End Sub
    '*****************************************************************
    Private Sub checkCompareAvailable()
        ' "Select File" is the label's starting text, and OpenFile's "ERROR" has already been
        ' mapped to "". Without both files Compare and Cleanse are disabled.
        If (Not compareFilename1 = "") And (Not compareFilename1 = "Select File") And
           (Not compareFilename2 = "") And (Not compareFilename2 = "Select File") Then
            btnCompare.Enabled = True
        Else
            btnCompare.Enabled = False
            btnCleanse.Enabled = False
        End If
    End Sub
    '*****************************************************************
    Private Sub btnCompare_Click(sender As Object, e As EventArgs) Handles btnCompare.Click
        ' Disabled during the run because the DoEvents calls inside the analysis and compare let
        ' the form handle clicks, which could otherwise start a second compare on top of the
        ' first.
        btnCompare.Enabled = False
        ' A new compare starts both panes from their first row.
        rtxtCompareFilename1.Clear()
        rtxtCompareFilename2.Clear()
        pgbCompareFilename1.Style = ProgressBarStyle.Marquee
        ' Both tables are rebuilt from scratch; AnalyseData resets their first 500 slots before
        ' reading.
        AnalyseData(myAnalysisResults1, compareFilename1, cbxFL2Special.Checked, rtxtCompareFilename1)
        pgbCompareFilename1.Style = ProgressBarStyle.Blocks
        pgbCompareFilename1.Value = 100

        pgbCompareFilename2.Style = ProgressBarStyle.Marquee
        AnalyseData(myAnalysisResults2, compareFilename2, cbxFL2Special.Checked, rtxtCompareFilename2)
        pgbCompareFilename2.Style = ProgressBarStyle.Blocks
        pgbCompareFilename2.Value = 100

        CompareResults()

        ' Cleanse needs the Same flags that CompareResults has just stored.
        btnCleanse.Enabled = True
    End Sub
    '*****************************************************************
    Private Sub btnCleanse_Click(sender As Object, e As EventArgs) Handles btnCleanse.Click
        cleanseResults2(cbxFL2Special.Checked)
        btnCleanse.Enabled = False
    End Sub
    '*****************************************************************
    Private Function cleanseResults2(special_FL2 As Boolean)

        Dim filename_cleansed As String
        ' Drops the last three characters of file 2's path and adds "_Cleansed.CSV"; for example
        ' "run.csv" becomes "run._Cleansed.CSV".
        filename_cleansed = lblCompareFilename2.Text.Substring(0, lblCompareFilename2.Text.Length - 3) & "_Cleansed.CSV"

        'has cleansed file already been created
        If File.Exists(filename_cleansed) Then
            ' Answering No leaves the existing cleansed file untouched.
            If MsgBox("File already Cleansed, overwrite ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Warning") = MsgBoxResult.No Then
                Return False
            End If
        End If

        Try
            ' The Using blocks close both files however the loop ends.
            Using MyFileReader1 As New Microsoft.VisualBasic.FileIO.TextFieldParser(lblCompareFilename2.Text)
                MyFileReader1.TextFieldType = FileIO.FieldType.Delimited
                MyFileReader1.SetDelimiters(",")

                Using myStreamWriter As New StreamWriter(filename_cleansed, False)

                    Dim currentLine As String()
                    Dim tempID As String
                    Dim j As Integer

                    Do While Not MyFileReader1.EndOfData
                        currentLine = MyFileReader1.ReadFields()

                        ' The header line is copied unchanged before the first data line is read.
                        If currentLine(0) = "Time Stamp" Then
                            myStreamWriter.Write(currentLine(0))
                            For index = 1 To currentLine.Length - 1
                                myStreamWriter.Write("," & currentLine(index))
                            Next
                            myStreamWriter.Write(vbCrLf)
                            'ignore 1st line
                            currentLine = MyFileReader1.ReadFields()
                            If currentLine Is Nothing Then Exit Do
                        End If

                        tempID = currentLine(1)
                        'adjust value of ID to be concatonation in FL2 special
                        If special_FL2 Then
                            If tempID = "400" Or tempID = "401" Or tempID = "405" _
                               Or tempID = "407" Then
                                tempID = tempID & "_" & currentLine(5)
                            End If
                            If currentLine(1) = "4EC" Then
                                tempID = tempID & "_" & currentLine(6)
                            End If
                        End If

                        'find ID values in results
                        For j = 0 To myAnalysisResults2.Length - 1
                            If tempID = myAnalysisResults2(j).ID Then
                                If currentLine(3) = myAnalysisResults2(j).Bus And Not myAnalysisResults2(j).Same Then
                                    'only write entries not matched
                                    myStreamWriter.Write(currentLine(0))
                                    For index = 1 To currentLine.Length - 1
                                        myStreamWriter.Write("," & currentLine(index))
                                    Next
                                    myStreamWriter.Write(vbCrLf)
                                    Exit For
                                End If
                            End If
                        Next
                    Loop
                    MyFileReader1.Close()
                    myStreamWriter.Close()
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex, MsgBoxStyle.YesNoCancel, "ERROR")
            Return False
        End Try

        Return True
    End Function


End Class
