Module MS_0x405
    ''' <summary>
    ''' VIN_String keeps its value between calls and its length tracks progress: 0 waits for D0 =
    ''' &amp;H10, 3 for &amp;H11, 10 for &amp;H12. Frames out of that order are ignored, and once 17
    ''' characters are reached the VIN is never rebuilt.
    ''' </summary>
    Public Sub MS_0x405_Handler()
        '-- 04/05/2020: This ID is One-to-Many byte data conversions.  For this code, I am converting a multi-byte value (HEX) to a decimal value
        'to make it easier for me to understand the value and its relationship.  To do this, I use CONVERT.ToUInt64.  Originally it was
        'Uint32 but I was getting a 'decimal to uint32 EXCEPTION conversion error'.  So by using ToUint64 then doing and Integer conversion of the
        'result, I end up with the correct number.

        ''----- this is used to hold the VIN ASCII as a string.
        Static VIN_String As String = ""
        '' --- CAR AGE: Two Values

        If myCAN_Data(myCAN_Counter).can_D0 = "&H01" Then
            Dim carAge As UInt32 = 0
            Dim carAgeD3 As UInt64 = 0
            Dim carAgeD4 As UInt64 = 0
            Dim carAgeD5 As UInt64 = 0
            ' Same per-byte divide-by-10 sum as the HS handler, but shown as battery age and
            ' checked against different D6/D7 values.
            Dim carAgeD2 As UInt64 = CType(myCAN_Data(myCAN_Counter).can_D2 * 65536 / 10, UInt64) * 256
            carAgeD3 = CType(myCAN_Data(myCAN_Counter).can_D3 * 65536 / 10, UInt64)
            carAgeD4 = CType(myCAN_Data(myCAN_Counter).can_D4 * 256 / 10, UInt64)
            carAgeD5 = CType(myCAN_Data(myCAN_Counter).can_D5 / 10, UInt64)
            carAge = carAgeD2 + carAgeD3 + carAgeD4 + carAgeD5
            frmAnalysis.valBatteryAge.Text = carAge & " Seconds"
            If myCAN_Data(myCAN_Counter).can_D1 <> "&H67" Or
                myCAN_Data(myCAN_Counter).can_D6 <> "&H60" And myCAN_Data(myCAN_Counter).can_D6 <> "&H9F" Or
                myCAN_Data(myCAN_Counter).can_D7 <> "&H08" And myCAN_Data(myCAN_Counter).can_D7 <> "&HF7" Then
                AddUnexpectedData()
            End If
        End If
        '' --- CAR VIN
        If VIN_String.Length = 0 Then
            If myCAN_Data(myCAN_Counter).can_D0 = "&H10" Then
                VIN_String = Chr(myCAN_Data(myCAN_Counter).can_D5) & Chr(myCAN_Data(myCAN_Counter).can_D6) & Chr(myCAN_Data(myCAN_Counter).can_D7)
            End If
        End If
        If VIN_String.Length = 3 Then
            If myCAN_Data(myCAN_Counter).can_D0 = "&H11" Then
                VIN_String = VIN_String & Chr(myCAN_Data(myCAN_Counter).can_D1) & Chr(myCAN_Data(myCAN_Counter).can_D2) & Chr(myCAN_Data(myCAN_Counter).can_D3) & Chr(myCAN_Data(myCAN_Counter).can_D4) & Chr(myCAN_Data(myCAN_Counter).can_D5) & Chr(myCAN_Data(myCAN_Counter).can_D6) & Chr(myCAN_Data(myCAN_Counter).can_D7)
            End If
        End If

        If VIN_String.Length = 10 Then
            If myCAN_Data(myCAN_Counter).can_D0 = "&H12" Then
                ' Only D1-D4 are used here; "XXX" brings the result to 17 characters.
                VIN_String = VIN_String & Chr(myCAN_Data(myCAN_Counter).can_D1) & Chr(myCAN_Data(myCAN_Counter).can_D2) & Chr(myCAN_Data(myCAN_Counter).can_D3) & Chr(myCAN_Data(myCAN_Counter).can_D4) & "XXX"
                frmAnalysis.valCarVIN.Text = VIN_String
            End If
        End If

        If myCAN_Data(myCAN_Counter).can_D0 = "&H05" Then
            ' Not binds tighter than And, so this flags only when all of D1-D7 are non-zero; any
            ' zero byte lets the frame pass.
            If Not myCAN_Data(myCAN_Counter).can_D1 = "&H00" And Not myCAN_Data(myCAN_Counter).can_D2 = "&H00" And Not myCAN_Data(myCAN_Counter).can_D3 = "&H00" And Not myCAN_Data(myCAN_Counter).can_D4 = "&H00" And Not myCAN_Data(myCAN_Counter).can_D5 = "&H00" And Not myCAN_Data(myCAN_Counter).can_D6 = "&H00" And Not myCAN_Data(myCAN_Counter).can_D7 = "&H00" Then
                AddUnexpectedData()
            End If
        End If
    End Sub
End Module
