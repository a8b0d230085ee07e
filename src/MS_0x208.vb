''' <summary>
''' Passes the current frame to AddUnexpectedData unless every byte is zero, with two exceptions: D1
''' must be &amp;H40 or &amp;HC0, and D7 may also be &amp;H30.
''' </summary>
Module MS_0x208
    Public Sub MS_0x208_Handler(currentField As String)
        If myCAN_Data(myCAN_Counter).can_D0 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D1 <> "&H40" And myCAN_Data(myCAN_Counter).can_D1 <> "&HC0" Or
            myCAN_Data(myCAN_Counter).can_D2 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D3 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D4 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D5 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D6 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D7 <> "&H00" And myCAN_Data(myCAN_Counter).can_D7 <> "&H30" Then
            AddUnexpectedData()
        End If

    End Sub
End Module
