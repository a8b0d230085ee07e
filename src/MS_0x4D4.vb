''' <summary>
''' Decodes the current CAN record into a distance reading, a fuel gauge percentage and a low-fuel
''' warning on the analysis form, and logs it through AddUnexpectedData when its fuel word or spare
''' bytes are out of pattern.
''' </summary>
Module MS_0x4D4

    Public Sub MS_0x4D4_Handler()

        Dim fuelEmpty As UInt16

        ' D0:D1 form a 16-bit value that is divided by 1.609 and rounded to one decimal; D0=1,
        ' D1=44 gives 300/1.609, shown as 186.5.
        frmAnalysis.ValDistEmpty.Text = CStr(Math.Round((((myCAN_Data(myCAN_Counter).can_D0 * 256) + myCAN_Data(myCAN_Counter).can_D1) / 1.609), 1))

        ' A D6:D7 word of exactly 16384 skips everything below, including the gauge, the warning
        ' and the spare-byte check.
        If (myCAN_Data(myCAN_Counter).can_D6 * 256) + myCAN_Data(myCAN_Counter).can_D7 = 16384 Then
            'this data can be ignored
        Else
            fuelEmpty = &H4C1D
            ' Only words from 0x4C1D to 0x4D4A (19485 to 19786) drive the gauge; a word outside
            ' that range is logged and the gauge keeps its previous value.
            If (myCAN_Data(myCAN_Counter).can_D6 * 256) + myCAN_Data(myCAN_Counter).can_D7 < fuelEmpty Then
                AddUnexpectedData()
                Application.DoEvents() 'YIELD COMPORT HANDLER.

            ElseIf (myCAN_Data(myCAN_Counter).can_D6 * 256) + myCAN_Data(myCAN_Counter).can_D7 > &H4D4A Then
                AddUnexpectedData()
                Application.DoEvents() 'YIELD COMPORT HANDLER.

            Else
                Dim fuelRemaining As Integer = (myCAN_Data(myCAN_Counter).can_D6 * 256) + myCAN_Data(myCAN_Counter).can_D7
                fuelRemaining = fuelRemaining - fuelEmpty
                ' The offset above 0x4C1D is scaled over 300 steps: 19635 gives 150/300*100 = 50
                ' percent.
                fuelRemaining = CInt(fuelRemaining / 300 * 100)

                If fuelRemaining > 100 Then
                    fuelRemaining = 100
                End If

                frmAnalysis.pbrFuelGauge.Value = fuelRemaining

                'if D3 = 0x80 (10000000) then have low fuel level
                If myCAN_Data(myCAN_Counter).can_D3 = "&H00" Then
                    frmAnalysis.picFuelWarning.Visible = False
                ElseIf myCAN_Data(myCAN_Counter).can_D3 = "&H80" Then
                    frmAnalysis.picFuelWarning.Visible = True
                End If

                ' D2, D4 and D5 must be zero and D3 may only be 0x00 or 0x80. This check runs only
                ' when the fuel word is in range.
                If myCAN_Data(myCAN_Counter).can_D2 <> "&H00" Or
                        ((myCAN_Data(myCAN_Counter).can_D3 <> "&H00") And (myCAN_Data(myCAN_Counter).can_D3 <> "&H80")) Or
                        myCAN_Data(myCAN_Counter).can_D4 <> "&H00" Or
                        myCAN_Data(myCAN_Counter).can_D5 <> "&H00" Then
                    AddUnexpectedData()
                End If

            End If
        End If

    End Sub

End Module
