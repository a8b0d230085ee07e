''' <summary>
''' Holds the program's shared state: a fixed-size array of decoded CAN frames, plus myCAN_Counter,
''' the index of the frame that the handler modules read. It also holds two per-ID analysis arrays
''' that keep the current and previous results. OpenFile shows a file dialog and returns the chosen
''' path, or the text "ERROR" when the dialog is not confirmed.
''' </summary>
Public Module GlobalVariables

#Region "Data Definition"
    Public Const maxCanData As Integer = 10000000
    Public Const maxIDs As Integer = 500

    Public Structure CAN_DATA
        Dim can_us As String
        Dim can_ID As String '<--- from stackoverflow: CAN MODE 11bits, Hex: 7FF Dec: 2047
        Dim can_RTR As Byte
        Dim can_IDE As Byte
        Dim can_DLC As Byte
        Dim can_D0 As Byte
        Dim can_D1 As Byte
        Dim can_D2 As Byte
        Dim can_D3 As Byte
        Dim can_D4 As Byte
        Dim can_D5 As Byte
        Dim can_D6 As Byte
        Dim can_D7 As Byte
    End Structure


    ''' <summary>
    ''' A VB array declared with (maxCanData) has maxCanData + 1 slots, indexed 0 to 10000000. Each
    ''' handler reads only the slot at myCAN_Counter.
    ''' </summary>
    Public myCAN_Data(maxCanData) As CAN_DATA
    Public myCAN_Counter As Integer = 0

#End Region

#Region "SELECT AN OBD2 CAN File"
    Public Function OpenFile() As String
        '''' --- DIsplay file open dialog
        Dim fd As OpenFileDialog = New OpenFileDialog()
        fd.Title = "Open File Dialog"
        fd.InitialDirectory = "C:\Users\jdoe\source\repos\canDrive\save"
        fd.Filter = "OBD2 files|*.txt;*.csv"
        fd.FilterIndex = 2
        fd.RestoreDirectory = True
        '''' --- If User Select --- )
        If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            OpenFile = fd.FileName
        Else
            ' Callers must test for this exact text, since a cancelled dialog returns no path.
            OpenFile = "ERROR"
        End If
    End Function
#End Region

#Region "Field Analysis"
    Public Structure ANALYSIS_RESULTS
        Dim ms As String
        Dim ID As String
        Dim RTR As String
        Dim Bus As Byte
        Dim DLC As Byte
        Dim D0 As String
        Dim D1 As String
        Dim D2 As String
        Dim D3 As String
        Dim D4 As String
        Dim D5 As String
        Dim D6 As String
        Dim D7 As String
        Dim Same As Boolean
    End Structure
    '' --- These will hold the current and previous can data for comparison
    Public myAnalysisResults1(maxIDs) As ANALYSIS_RESULTS
    ''' <summary>
    ''' Each of the two analysis arrays has maxIDs + 1 entries, indexed 0 to 500.
    ''' </summary>
    Public myAnalysisResults2(maxIDs) As ANALYSIS_RESULTS

#End Region

End Module
