''' <summary>The rules that the replay rests on: which MS ids count as new, and which bytes each handler flags.</summary>
Public Class DecodeRuleTests

    ''' <summary>
    ''' Writes one frame into slot 0 and points the counter at it, since the handlers read
    ''' myCAN_Data(myCAN_Counter). The bus goes into can_IDE, and the text must hold eight hex
    ''' bytes.
    ''' </summary>
    Private Shared Sub LoadFrame(id As String, bus As Byte, bytes As String)
        Dim d = bytes.Split(" "c).Select(Function(x) Convert.ToByte(x, 16)).ToArray()
        GlobalVariables.myCAN_Counter = 0
        GlobalVariables.myCAN_Data(0) = New GlobalVariables.CAN_DATA With {
            .can_us = "1", .can_ID = id, .can_IDE = bus, .can_DLC = 8,
            .can_D0 = d(0), .can_D1 = d(1), .can_D2 = d(2), .can_D3 = d(3),
            .can_D4 = d(4), .can_D5 = d(5), .can_D6 = d(6), .can_D7 = d(7)}
    End Sub

    ''' <summary>
    ''' 0B8 is known and 777 is new. For 400, 401, 405 and 4EC the verdict turns on a byte: D0 24
    ''' against 00 for 400, or D1 0F against 10 for 4EC.
    ''' </summary>
    <Theory>
    <InlineData("0B8", "00 00 00 00 00 00 00 00", False)>
    <InlineData("777", "00 00 00 00 00 00 00 00", True)>
    <InlineData("400", "24 00 00 00 00 00 00 00", False)>
    <InlineData("400", "00 00 00 00 00 00 00 00", True)>
    <InlineData("401", "1D 00 00 00 00 00 00 00", True)>
    <InlineData("405", "12 00 00 00 00 00 00 00", False)>
    <InlineData("405", "03 00 00 00 00 00 00 00", True)>
    <InlineData("4EC", "00 0F 00 00 00 00 00 00", False)>
    <InlineData("4EC", "00 10 00 00 00 00 00 00", True)>
    Public Sub IsNewMSIDKnowsListedIdsAndTheirByteConditions(id As String, bytes As String, isNew As Boolean)
        OnUi(Sub()
                 LoadFrame(id, 2, bytes)
                 Assert.Equal(isNew, MS_NewIdCheck.IsNewMSID())
             End Sub)
    End Sub

    ''' <summary>
    ''' Each pair differs in one byte. For 4D4, 0x4CB3 lies within 0x4C1D to 0x4D4A and D3 0x80 is
    ''' allowed, so nothing is flagged. 0x4D4B is out of range and is flagged, and so is D2 01.
    ''' 0x4000 = 16384 skips every check, so D2 01 goes unflagged there.
    ''' </summary>
    <Theory>
    <InlineData("MS 010", "00 48 F0 0F 0F 01 1E 78", False)>
    <InlineData("MS 010", "00 50 F0 0F 0F 01 1E 78", True)>
    <InlineData("MS 1D0", "01 02 80 00 72 00 12 00", False)>
    <InlineData("MS 1D0", "02 02 80 00 72 00 12 00", True)>
    <InlineData("MS 208", "00 C0 00 00 00 00 00 30", False)>
    <InlineData("MS 208", "00 C0 00 00 00 00 00 31", True)>
    <InlineData("MS 405", "01 67 00 00 01 0A 60 08", False)>
    <InlineData("MS 405", "01 67 00 00 01 0A 60 09", True)>
    <InlineData("MS 405", "05 00 01 01 01 01 01 01", False)>
    <InlineData("MS 405", "05 01 01 01 01 01 01 01", True)>
    <InlineData("MS 4B5", "00 00 61 41 42 00 00 00", False)>
    <InlineData("MS 4B5", "00 00 77 00 00 00 00 00", True)>
    <InlineData("MS 4D2", "00 00 05 03 15 09 07 3F", False)>
    <InlineData("MS 4D2", "00 00 05 03 15 09 07 40", True)>
    <InlineData("MS 4D4", "01 2C 00 80 00 00 4C B3", False)>
    <InlineData("MS 4D4", "01 2C 00 00 00 00 4D 4B", True)>
    <InlineData("MS 4D4", "01 2C 01 00 00 00 4C B3", True)>
    <InlineData("MS 4D4", "01 2C 01 00 00 00 40 00", False)>
    <InlineData("HS 405", "01 67 00 00 01 0A 9E DF", False)>
    <InlineData("HS 405", "01 67 00 00 01 0A 61 21", True)>
    <InlineData("HS 4C0", "00 00 00 00 06 00 10 00", False)>
    <InlineData("HS 4C0", "00 00 00 00 07 00 10 00", True)>
    Public Sub HandlersFlagOnlyUnexpectedBytes(handler As String, bytes As String, flagged As Boolean)
        OnUi(Sub()
                 Dim list = Forms.frmAnalysis.txtUnexpectedDataChanges
                 list.Clear()
                 ' The text after "MS " or "HS " is the id. HS frames go on bus 1 and MS frames on
                 ' bus 2.
                 LoadFrame(handler.Substring(3), If(handler.StartsWith("HS"), 1, 2), bytes)
                 Select Case handler
                     Case "MS 010" : MS_0x010.MS_0x010_Handler("2")
                     Case "MS 1D0" : MS_0x1D0.MS_0x1D0_Handler("2")
                     Case "MS 208" : MS_0x208.MS_0x208_Handler("2")
                     Case "MS 405" : MS_0x405.MS_0x405_Handler()
                     Case "MS 4B5" : MS_0x4B5.MS_0x4B5_Handler()
                     Case "MS 4D2" : MS_0x4D2.MS_0x4D2_Handler("2")
                     Case "MS 4D4" : MS_0x4D4.MS_0x4D4_Handler()
                     Case "HS 405" : HS_0x405.HS_0x405_Handler()
                     Case "HS 4C0" : HS_0x4C0.HS_0x4C0_Handler()
                 End Select
                 ' Any text in the list counts as a flag, which is why the list is cleared before
                 ' the handler runs.
                 Assert.Equal(flagged, list.Text <> "")
             End Sub)
    End Sub
End Class
