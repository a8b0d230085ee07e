''' <summary>
''' Shows the date and time carried in bytes D2 to D7 of the current CAN record (myCAN_Data at
''' myCAN_Counter) on the analysis form, then logs the record through AddUnexpectedData when its
''' bytes break the accepted pattern.
''' </summary>
Module MS_0x4D2

    Public Sub MS_0x4D2_Handler(ByVal currentField As String)

        ' Each byte is padded to at least two digits, so 7 becomes "07".
        Dim dateDay As String = myCAN_Data(myCAN_Counter).can_D2.ToString.PadLeft(2, "0")  'Day
        Dim dateMonth As String = myCAN_Data(myCAN_Counter).can_D3.ToString.PadLeft(2, "0") 'Month
        Dim dateYear As String = myCAN_Data(myCAN_Counter).can_D4.ToString.PadLeft(2, "0")  'Year
        Dim dateHour As String = myCAN_Data(myCAN_Counter).can_D5.ToString.PadLeft(2, "0")  'Hour
        Dim dateMinutes As String = myCAN_Data(myCAN_Counter).can_D6.ToString.PadLeft(2, "0")  'Minutes
        Dim dateSeconds As String = myCAN_Data(myCAN_Counter).can_D7.ToString.PadLeft(2, "0") 'Seconds

        frmAnalysis.valDateTime.Text = (dateYear & "/" & dateMonth & "/" & dateDay & " " & dateHour & ":" & dateMinutes & ":" & dateSeconds)


        ' A record passes only with D0 and D1 at zero and every time byte at 63 or below; a single
        ' failing byte is enough to log it.
        If myCAN_Data(myCAN_Counter).can_D0 <> "&H00" Or
                myCAN_Data(myCAN_Counter).can_D1 <> "&H00" Or
                myCAN_Data(myCAN_Counter).can_D2 > 63 Or
                myCAN_Data(myCAN_Counter).can_D3 > 63 Or
                myCAN_Data(myCAN_Counter).can_D4 > 63 Or
                myCAN_Data(myCAN_Counter).can_D5 > 63 Or
                myCAN_Data(myCAN_Counter).can_D6 > 63 Or
                myCAN_Data(myCAN_Counter).can_D7 > 63 Then

            AddUnexpectedData()

        End If

    End Sub

End Module
