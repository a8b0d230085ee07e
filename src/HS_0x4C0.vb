Module HS_0x4C0
    Public Sub HS_0x4C0_Handler()
        '-- 04/05/2020: This ID is a simple One-to-One byte data conversions.  For this code, I am converting a multi-byte value (HEX) to a decimal value
        'to make it easier for me to understand the value and its relationship.
        'Calculating miles from kilometers

        '' --- ODO Meters
        Dim imiles As Integer = 0
        ' D5-D7 form a 24-bit big-endian count plus 22.5; e.g. &H00 &H10 &H00 gives 4118.5,
        ' rounded to even 4118, then 2559 miles.
        imiles = CType((myCAN_Data(myCAN_Counter).can_D5 * 65536) + (myCAN_Data(myCAN_Counter).can_D6 * 256) + myCAN_Data(myCAN_Counter).can_D7 + 22.5, Integer)
        imiles = CType(imiles * 0.621371, Integer)
        frmAnalysis.valODOMiles.Text = imiles & " miles"

        ' D5-D7 carry the reading, so only D0-D4 are checked.
        If myCAN_Data(myCAN_Counter).can_D0 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D1 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D2 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D3 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D4 <> "&H06" Then
            AddUnexpectedData()
        End If

    End Sub
End Module
