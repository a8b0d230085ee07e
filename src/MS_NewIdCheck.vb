''' <summary>
''' Classifies the current CAN record (myCAN_Data at myCAN_Counter) as having a known or an
''' unrecognised identifier, and appends a text dump of a record to the analysis form's
''' unexpected-data box. Both methods read the shared record array through the shared counter, so
''' the counter must point at the record being handled before either is called. The 0x4D2 and 0x4D4
''' handlers call AddUnexpectedData after their own byte checks.
''' </summary>
Public Module MS_NewIdCheck

    Public Function IsNewMSID() As Boolean

        Dim newID As Boolean

        ' VB's And binds tighter than Or, so each And chain forms one group: "400" counts as known
        ' only with D0 from 1 to 36, "401" with D0 from 1 to 28, "405" with D0 in the listed set,
        ' and "4EC" with D1 from 0 to 15. Every other listed ID matches on its text alone. Or and
        ' And do not short-circuit, so every comparison is evaluated for each record.
        If myCAN_Data(myCAN_Counter).can_ID = "010" Or
           myCAN_Data(myCAN_Counter).can_ID = "048" Or
           myCAN_Data(myCAN_Counter).can_ID = "080" Or
           myCAN_Data(myCAN_Counter).can_ID = "0B8" Or
           myCAN_Data(myCAN_Counter).can_ID = "0E0" Or
           myCAN_Data(myCAN_Counter).can_ID = "0F0" Or
           myCAN_Data(myCAN_Counter).can_ID = "128" Or
           myCAN_Data(myCAN_Counter).can_ID = "160" Or
           myCAN_Data(myCAN_Counter).can_ID = "160" Or
           myCAN_Data(myCAN_Counter).can_ID = "198" Or
           myCAN_Data(myCAN_Counter).can_ID = "1D0" Or
           myCAN_Data(myCAN_Counter).can_ID = "208" Or
           myCAN_Data(myCAN_Counter).can_ID = "220" Or
           myCAN_Data(myCAN_Counter).can_ID = "278" Or
           myCAN_Data(myCAN_Counter).can_ID = "2B0" Or
           myCAN_Data(myCAN_Counter).can_ID = "358" Or
           myCAN_Data(myCAN_Counter).can_ID = "3C8" Or
           myCAN_Data(myCAN_Counter).can_ID = "400" And
            myCAN_Data(myCAN_Counter).can_D0 >= 1 And
            myCAN_Data(myCAN_Counter).can_D0 <= 36 Or
           myCAN_Data(myCAN_Counter).can_ID = "401" And
            myCAN_Data(myCAN_Counter).can_D0 >= 1 And
            myCAN_Data(myCAN_Counter).can_D0 <= 28 Or
           myCAN_Data(myCAN_Counter).can_ID = "405" And
            (myCAN_Data(myCAN_Counter).can_D0 = &H0 Or
             myCAN_Data(myCAN_Counter).can_D0 = &H1 Or
             myCAN_Data(myCAN_Counter).can_D0 = &H2 Or
             myCAN_Data(myCAN_Counter).can_D0 = &H5 Or
             myCAN_Data(myCAN_Counter).can_D0 = &H10 Or
             myCAN_Data(myCAN_Counter).can_D0 = &H11 Or
             myCAN_Data(myCAN_Counter).can_D0 = &H12) Or
           myCAN_Data(myCAN_Counter).can_ID = "490" Or
           myCAN_Data(myCAN_Counter).can_ID = "492" Or
           myCAN_Data(myCAN_Counter).can_ID = "494" Or
           myCAN_Data(myCAN_Counter).can_ID = "496" Or
           myCAN_Data(myCAN_Counter).can_ID = "498" Or
           myCAN_Data(myCAN_Counter).can_ID = "49B" Or
           myCAN_Data(myCAN_Counter).can_ID = "49D" Or
           myCAN_Data(myCAN_Counter).can_ID = "49F" Or
           myCAN_Data(myCAN_Counter).can_ID = "4A1" Or
           myCAN_Data(myCAN_Counter).can_ID = "4A4" Or
           myCAN_Data(myCAN_Counter).can_ID = "4A6" Or
           myCAN_Data(myCAN_Counter).can_ID = "4A8" Or
           myCAN_Data(myCAN_Counter).can_ID = "4AA" Or
           myCAN_Data(myCAN_Counter).can_ID = "4AC" Or
           myCAN_Data(myCAN_Counter).can_ID = "4B1" Or
           myCAN_Data(myCAN_Counter).can_ID = "4B5" Or
           myCAN_Data(myCAN_Counter).can_ID = "4B6" Or
           myCAN_Data(myCAN_Counter).can_ID = "4BE" Or
           myCAN_Data(myCAN_Counter).can_ID = "4C0" Or
           myCAN_Data(myCAN_Counter).can_ID = "4C4" Or
           myCAN_Data(myCAN_Counter).can_ID = "4C6" Or
           myCAN_Data(myCAN_Counter).can_ID = "4CB" Or
           myCAN_Data(myCAN_Counter).can_ID = "4CD" Or
           myCAN_Data(myCAN_Counter).can_ID = "4CF" Or
           myCAN_Data(myCAN_Counter).can_ID = "4D2" Or
           myCAN_Data(myCAN_Counter).can_ID = "4D4" Or
           myCAN_Data(myCAN_Counter).can_ID = "4E1" Or
           myCAN_Data(myCAN_Counter).can_ID = "4E3" Or
           myCAN_Data(myCAN_Counter).can_ID = "4E8" Or
           myCAN_Data(myCAN_Counter).can_ID = "4EC" And
            myCAN_Data(myCAN_Counter).can_D1 >= 0 And
            myCAN_Data(myCAN_Counter).can_D1 <= 15 Or
           myCAN_Data(myCAN_Counter).can_ID = "4EE" Or
           myCAN_Data(myCAN_Counter).can_ID = "4F3" Or
           myCAN_Data(myCAN_Counter).can_ID = "4F5" Or
           myCAN_Data(myCAN_Counter).can_ID = "4F7" Or
           myCAN_Data(myCAN_Counter).can_ID = "4F9" Or
           myCAN_Data(myCAN_Counter).can_ID = "501" Or
           myCAN_Data(myCAN_Counter).can_ID = "503" Or
           myCAN_Data(myCAN_Counter).can_ID = "504" Or
           myCAN_Data(myCAN_Counter).can_ID = "505" Or
           myCAN_Data(myCAN_Counter).can_ID = "508" Or
           myCAN_Data(myCAN_Counter).can_ID = "511" Or
           myCAN_Data(myCAN_Counter).can_ID = "552" Or
           myCAN_Data(myCAN_Counter).can_ID = "55B" Or
           myCAN_Data(myCAN_Counter).can_ID = "63E" Or
           myCAN_Data(myCAN_Counter).can_ID = "998" Or
           myCAN_Data(myCAN_Counter).can_ID = "999" Then

            ' A match means the identifier is known. For example, ID "400" with D0=40 fails its
            ' group and matches nothing else, so it falls to the Else branch and is reported as
            ' new.
            newID = False
        Else
            newID = True
        End If

        IsNewMSID = newID

    End Function

    ''' <summary>
    ''' Builds a single space-separated line from the current record and appends it to
    ''' txtUnexpectedDataChanges. Previous lines are kept, so the box grows with each call.
    ''' </summary>
    Public Sub AddUnexpectedData()
        Dim msgToAdd As String = ""

        ' The timestamp is left-padded with zeros to ten characters and the ID to three, which
        ' keeps the columns aligned from line to line.
        msgToAdd = msgToAdd & myCAN_Data(myCAN_Counter).can_us.PadLeft(10, "0") & " "
        msgToAdd = msgToAdd & myCAN_Data(myCAN_Counter).can_ID.PadLeft(3, "0") & " "
        msgToAdd = msgToAdd & myCAN_Data(myCAN_Counter).can_RTR & " "
        msgToAdd = msgToAdd & myCAN_Data(myCAN_Counter).can_IDE & " "
        ' DLC is written in hex without padding, so 8 appears as "8".
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_DLC) & " "
        ' Each data byte becomes at least two hex digits, so 10 is written as "0A". The last byte
        ' ends the line with CRLF instead of a space, so each record takes its own line.
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D0).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D1).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D2).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D3).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D4).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D5).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D6).PadLeft(2, "0") & " "
        msgToAdd = msgToAdd & Hex(myCAN_Data(myCAN_Counter).can_D7).PadLeft(2, "0") & vbCrLf

        frmAnalysis.txtUnexpectedDataChanges.AppendText(msgToAdd)
    End Sub

End Module
