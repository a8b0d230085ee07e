Module MS_0x4B5
    Public Sub MS_0x4B5_Handler()
        '-- 04/05/2020: This ID is One-to-Many byte data conversions.  

        '-- (the RADIO and STEERING WHEEL BUTTONS)
        Dim tmp(7) As Byte
        ' These keep their values between calls so text can span frames: bTmp means a zero was
        ' just seen and the next byte selects a field, bCharTmp is that field (0 none, 1-3 for
        ' labels a-c), sTmp collects its characters.
        Static bTmp As Boolean = False
        Static bCharTmp As Byte = 0
        Static sTmp As String = ""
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
        tmp(0) = myCAN_Data(myCAN_Counter).can_D0
        tmp(1) = myCAN_Data(myCAN_Counter).can_D1
        tmp(2) = myCAN_Data(myCAN_Counter).can_D2
        tmp(3) = myCAN_Data(myCAN_Counter).can_D3
        tmp(4) = myCAN_Data(myCAN_Counter).can_D4
        tmp(5) = myCAN_Data(myCAN_Counter).can_D5
        tmp(6) = myCAN_Data(myCAN_Counter).can_D6
        tmp(7) = myCAN_Data(myCAN_Counter).can_D7

        ' D0 is never scanned; only D1-D7 feed the text.
        For iNdx = 1 To 7
            ' A zero ends the current string and writes it to its label; with bCharTmp = 0 nothing
            ' is written.
            If bTmp And tmp(iNdx) = 0 Then
                If bCharTmp = 1 Then
                    frmAnalysis.valMedia_a.Text = sTmp
                ElseIf bCharTmp = 2 Then
                    frmAnalysis.valMedia_b.Text = sTmp
                ElseIf bCharTmp = 3 Then
                    frmAnalysis.valMedia_c.Text = sTmp
                End If
                ' Lets the label repaint before the loop continues.
                Application.DoEvents()
                bTmp = False
                bCharTmp = 0
                sTmp = ""
            Else
                If bCharTmp = 0 Then
                Else
                    sTmp = sTmp & Chr(tmp(iNdx))
                End If
            End If

            If bTmp And bCharTmp = 0 Then
                If tmp(iNdx) = "&H61" Then
                    bCharTmp = 1
                ElseIf tmp(iNdx) = "&H62" Then
                    bCharTmp = 2
                ElseIf tmp(iNdx) = "&H63" Then
                    bCharTmp = 3
                ElseIf tmp(iNdx) = "&H2B" Then
                    frmAnalysis.valMedia_b.Text = "Searching ..."
                    bTmp = False
                ElseIf tmp(iNdx) = "&H2C" Then
                    frmAnalysis.valMedia_b.Text = "No reception"
                    bTmp = False
                ElseIf tmp(iNdx) <> "&H02" And tmp(iNdx) <> "&H09" And tmp(iNdx) <> "&H4D" And tmp(iNdx) <> "&H81" Then
                    AddUnexpectedData()
                    bTmp = False
                Else
                    bTmp = False
                End If
            End If
            ' Runs after the checks above, so the zero that closes one string also arms the
            ' selector for the next.
            If bTmp = False And tmp(iNdx) = 0 Then
                bTmp = True
            End If
        Next


    End Sub
End Module
