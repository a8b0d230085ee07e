''' <summary>
''' Decodes the current frame at myCAN_Data(myCAN_Counter) for the dash yellow lights and the
''' stop/start button. Byte D2 sets the stop/start label and byte D1 sets the glow-plug label. Any
''' byte outside its known values is passed to AddUnexpectedData.
''' </summary>
Module MS_0x010
    Public Sub MS_0x010_Handler(currentField As String)
        '' --- DASH YELLOW LIGHTS & STOP/START BUTTON
        If myCAN_Data(myCAN_Counter).can_D2 = "&HD0" Then
            frmAnalysis.valStopStartButton.Text = "Stopping/Stopped"
        ElseIf myCAN_Data(myCAN_Counter).can_D2 = "&HF0" Then
            frmAnalysis.valStopStartButton.Text = "Button Pressed"
        ElseIf myCAN_Data(myCAN_Counter).can_D2 = "&HF8" Then
            frmAnalysis.valStopStartButton.Text = "Starting/Running"
        End If

        ' A D1 value other than &H48 or &H68 leaves the glow-plug label showing its previous text.
        If myCAN_Data(myCAN_Counter).can_D1 = "&H48" Then
            frmAnalysis.valGlowPlug.Text = "Active"
        ElseIf myCAN_Data(myCAN_Counter).can_D1 = "&H68" Then
            frmAnalysis.valGlowPlug.Text = "Not-Active"
        End If

        ' And binds tighter than Or, so the D1 and D2 clauses are true only when the byte matches
        ' none of its listed values. For example, D2 = &HF0 makes its clause false.
        If myCAN_Data(myCAN_Counter).can_D0 <> "&H00" Or
            myCAN_Data(myCAN_Counter).can_D3 <> "&H0F" Or
            myCAN_Data(myCAN_Counter).can_D4 <> "&H0F" Or
            myCAN_Data(myCAN_Counter).can_D5 <> "&H01" Or
            myCAN_Data(myCAN_Counter).can_D6 <> "&H1E" Or
            myCAN_Data(myCAN_Counter).can_D7 <> "&H78" Or
            myCAN_Data(myCAN_Counter).can_D1 <> "&H48" And
            myCAN_Data(myCAN_Counter).can_D1 <> "&H68" Or
            myCAN_Data(myCAN_Counter).can_D2 <> "&HD0" And
            myCAN_Data(myCAN_Counter).can_D2 <> "&HF0" And
            myCAN_Data(myCAN_Counter).can_D2 <> "&HF8" Then
            AddUnexpectedData()
        End If


    End Sub
End Module
