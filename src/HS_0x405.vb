Module HS_0x405
    Public Sub HS_0x405_Handler()
        '-- 04/05/2020: This ID is One-to-Many byte data conversions.  For this code, I am converting a multi-byte value (HEX) to a decimal value
        'to make it easier for me to understand the value and its relationship.  To do this, I use CONVERT.ToUInt64.  Originally it was
        'Uint32 but I was getting a 'decimal to uint32 EXCEPTION conversion error'.  So by using ToUint64 then doing and Integer conversion of the
        'result, I end up with the correct number.

        '' --- CAR AGE: Two Values
        If myCAN_Data(myCAN_Counter).can_D0 = "&H01" Then
            Dim carAge As UInt32 = 0
            Dim carAgeD3 As UInt64 = 0
            Dim carAgeD4 As UInt64 = 0
            Dim carAgeD5 As UInt64 = 0
            ' Each byte's share is divided by 10 and rounded on its own before summing; e.g. D4 =
            ' &H01, D5 = &H0A gives 26 + 1 = 27 seconds.
            Dim carAgeD2 As UInt64 = CType(myCAN_Data(myCAN_Counter).can_D2 * 65536 / 10, UInt64) * 256
            carAgeD3 = CType(myCAN_Data(myCAN_Counter).can_D3 * 65536 / 10, UInt64)
            carAgeD4 = CType(myCAN_Data(myCAN_Counter).can_D4 * 256 / 10, UInt64)
            carAgeD5 = CType(myCAN_Data(myCAN_Counter).can_D5 / 10, UInt64)
            carAge = carAgeD2 + carAgeD3 + carAgeD4 + carAgeD5
            frmAnalysis.valCarAge.Text = carAge & " Seconds"
            ' And binds tighter than Or: flags when D1 isn't &H67, D6 is neither listed value, or
            ' D7 is neither listed value.
            If myCAN_Data(myCAN_Counter).can_D1 <> "&H67" Or
                myCAN_Data(myCAN_Counter).can_D6 <> "&H61" And myCAN_Data(myCAN_Counter).can_D6 <> "&H9E" Or
                myCAN_Data(myCAN_Counter).can_D7 <> "&H20" And myCAN_Data(myCAN_Counter).can_D7 <> "&HDF" Then
                AddUnexpectedData()
            End If
        End If


    End Sub
End Module
