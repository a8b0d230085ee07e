''' <summary>
''' Shows nothing on screen. It only checks each byte of the current frame against the values known
''' for this ID, and calls AddUnexpectedData when any byte falls outside them.
''' </summary>
Module MS_0x1D0
    Public Sub MS_0x1D0_Handler(currentField As String)

        ' And binds tighter than Or, so D0, D2 and D4 fail only when they match none of their
        ' listed values. For example, D4 = &H50 passes.
        If myCAN_Data(myCAN_Counter).can_D0 <> "&H00" And myCAN_Data(myCAN_Counter).can_D0 <> "&H01" Or
                   myCAN_Data(myCAN_Counter).can_D1 <> "&H02" Or
                   myCAN_Data(myCAN_Counter).can_D2 <> "&H00" And myCAN_Data(myCAN_Counter).can_D2 <> "&H02" And myCAN_Data(myCAN_Counter).can_D2 <> "&H80" Or
                   myCAN_Data(myCAN_Counter).can_D3 <> "&H00" Or
                   myCAN_Data(myCAN_Counter).can_D4 <> "&H00" And myCAN_Data(myCAN_Counter).can_D4 <> "&H72" And myCAN_Data(myCAN_Counter).can_D4 <> "&H50" Or
                   myCAN_Data(myCAN_Counter).can_D5 <> "&H00" Or
                   myCAN_Data(myCAN_Counter).can_D6 <> "&H12" Or
                   myCAN_Data(myCAN_Counter).can_D7 <> "&H00" Then
            AddUnexpectedData()
        End If

    End Sub
End Module
