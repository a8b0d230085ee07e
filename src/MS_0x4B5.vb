Module MS_0x4B5
    Public Sub MS_0x4B5_Handler()
        '-- 04/05/2020: This ID is One-to-Many byte data conversions.  

        '-- (the RADIO and STEERING WHEEL BUTTONS)
        Dim dataBytes(7) As Byte
        ' These keep their values between calls so text can span frames: zeroSeen means a zero was
        ' just seen and the next byte selects a field, textField is that field (0 none, 1-3 for
        ' labels a-c), textBuffer collects its characters.
        Static zeroSeen As Boolean = False
        Static textField As Byte = 0
        Static textBuffer As String = ""
        ''----- not sure what these are yet, but the ON is a & 01 or & 02
        ''-----RADIO/MEDIA KNOBS CLICK DOWN 
        ''---   ? [DO D1 & 80] = pressed down on SCP side switchcover (eg: FM AM set-up) 
        ''-----   ? Then [ON C0 80] , [OFF 40 80 ] etc appear. This message stops when button released (ish?)
        ''-----RADIO/MEDIA input
        ''-----  ? & OB C0 FE & FF  [D0 C0 fe] = enter, [D0  c0 FF] = exit 
        ''-----  ? [ON bb cc aa dd ]  [OFF bb cc aa dd ]
        ''-----  ? In total 4 pairs after a cmd ending FE or FF
        ''-----  ? 40- Channel A: track#(bb)
        ''-----  ? C0- Channel B: Option+displayed chr(aa),and displayed text on DIS
        ''-----  ? Cmds ending FE send: cc to early, cc later, bb, aa dd  & FF: cc to early, dd later, bb, aa
        dataBytes(0) = myCAN_Data(myCAN_Counter).can_D0
        dataBytes(1) = myCAN_Data(myCAN_Counter).can_D1
        dataBytes(2) = myCAN_Data(myCAN_Counter).can_D2
        dataBytes(3) = myCAN_Data(myCAN_Counter).can_D3
        dataBytes(4) = myCAN_Data(myCAN_Counter).can_D4
        dataBytes(5) = myCAN_Data(myCAN_Counter).can_D5
        dataBytes(6) = myCAN_Data(myCAN_Counter).can_D6
        dataBytes(7) = myCAN_Data(myCAN_Counter).can_D7

        ' D0 is never scanned; only D1-D7 feed the text.
        For iNdx = 1 To 7
            ' A zero ends the current string and writes it to its label; with textField = 0 nothing
            ' is written.
            If zeroSeen And dataBytes(iNdx) = 0 Then
                If textField = 1 Then
                    frmAnalysis.valMedia_a.Text = textBuffer
                ElseIf textField = 2 Then
                    frmAnalysis.valMedia_b.Text = textBuffer
                ElseIf textField = 3 Then
                    frmAnalysis.valMedia_c.Text = textBuffer
                End If
                ' Lets the label repaint before the loop continues.
                Application.DoEvents()
                zeroSeen = False
                textField = 0
                textBuffer = ""
            Else
                If textField = 0 Then
                Else
                    textBuffer = textBuffer & Chr(dataBytes(iNdx))
                End If
            End If

            If zeroSeen And textField = 0 Then
                If dataBytes(iNdx) = "&H61" Then
                    textField = 1
                ElseIf dataBytes(iNdx) = "&H62" Then
                    textField = 2
                ElseIf dataBytes(iNdx) = "&H63" Then
                    textField = 3
                ElseIf dataBytes(iNdx) = "&H2B" Then
                    frmAnalysis.valMedia_b.Text = "Searching ..."
                    zeroSeen = False
                ElseIf dataBytes(iNdx) = "&H2C" Then
                    frmAnalysis.valMedia_b.Text = "No reception"
                    zeroSeen = False
                ElseIf dataBytes(iNdx) <> "&H02" And dataBytes(iNdx) <> "&H09" And dataBytes(iNdx) <> "&H4D" And dataBytes(iNdx) <> "&H81" Then
                    AddUnexpectedData()
                    zeroSeen = False
                Else
                    zeroSeen = False
                End If
            End If
            ' Runs after the checks above, so the zero that closes one string also arms the
            ' selector for the next.
            If zeroSeen = False And dataBytes(iNdx) = 0 Then
                zeroSeen = True
            End If
        Next


    End Sub
End Module
