<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalysis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtScroller = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.valRPM = New System.Windows.Forms.Label()
        Me.valDateTime = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.valProcessing = New System.Windows.Forms.Label()
        Me.valMPH = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.valSteering = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkScrollData = New System.Windows.Forms.CheckBox()
        Me.valSteeringArrow = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.valIndicatorsArrow = New System.Windows.Forms.Label()
        Me.valDrivingMode = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.valStopStartButton = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.valGlowPlug = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtUnexpectedDataChanges = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.val0x490 = New System.Windows.Forms.Label()
        Me.val0x220D6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Val0x220D1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.COMRecorderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompareDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointInTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogSeparateBusesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogConvertFL2SpecialIDsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeepUnchangedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CleanseUnchangedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogConvertBus01To12ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValDistEmpty = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.valODOMiles = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.valBatteryAge = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pbrFuelGauge = New System.Windows.Forms.ProgressBar()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.valMedia_c = New System.Windows.Forms.Label()
        Me.valMedia_b = New System.Windows.Forms.Label()
        Me.valMedia_a = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.val0x392_D3 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.valCarAge = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.valAmbientTemperature = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.valFuelTemperature = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.valaTemperature = New System.Windows.Forms.Label()
        Me.valGearEstimated = New System.Windows.Forms.Label()
        Me.valGearValue = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.valEngineTemperature = New System.Windows.Forms.ProgressBar()
        Me.valCarVIN = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.valHeatedFrontWindow = New System.Windows.Forms.Label()
        Me.valHeatedRearWindow = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.chkRealTime = New System.Windows.Forms.CheckBox()
        Me.chkSerialOutput = New System.Windows.Forms.CheckBox()
        Me.cboComPorts = New System.Windows.Forms.ComboBox()
        Me.picBrakeGrey = New System.Windows.Forms.PictureBox()
        Me.picForwardButton = New System.Windows.Forms.PictureBox()
        Me.picBackwardButton = New System.Windows.Forms.PictureBox()
        Me.picStopButton = New System.Windows.Forms.PictureBox()
        Me.picPauseButton = New System.Windows.Forms.PictureBox()
        Me.picPlayButton = New System.Windows.Forms.PictureBox()
        Me.picHandBrake = New System.Windows.Forms.PictureBox()
        Me.picFuelWarning = New System.Windows.Forms.PictureBox()
        Me.picClutchGrey = New System.Windows.Forms.PictureBox()
        Me.picClutchGreen = New System.Windows.Forms.PictureBox()
        Me.picAcceleratorGrey = New System.Windows.Forms.PictureBox()
        Me.picAcceleratorGreen = New System.Windows.Forms.PictureBox()
        Me.picBrakeGreen = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picBrakeGrey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForwardButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackwardButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStopButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPauseButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlayButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHandBrake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFuelWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picClutchGrey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picClutchGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAcceleratorGrey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAcceleratorGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBrakeGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtScroller
        '
        Me.txtScroller.Location = New System.Drawing.Point(18, 276)
        Me.txtScroller.Margin = New System.Windows.Forms.Padding(4)
        Me.txtScroller.Multiline = True
        Me.txtScroller.Name = "txtScroller"
        Me.txtScroller.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtScroller.Size = New System.Drawing.Size(438, 223)
        Me.txtScroller.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(480, 230)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "RPM"
        '
        'valRPM
        '
        Me.valRPM.AutoSize = True
        Me.valRPM.Location = New System.Drawing.Point(639, 230)
        Me.valRPM.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valRPM.Name = "valRPM"
        Me.valRPM.Size = New System.Drawing.Size(45, 19)
        Me.valRPM.TabIndex = 3
        Me.valRPM.Text = "(..)"
        '
        'valDateTime
        '
        Me.valDateTime.AutoSize = True
        Me.valDateTime.Location = New System.Drawing.Point(639, 44)
        Me.valDateTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valDateTime.Name = "valDateTime"
        Me.valDateTime.Size = New System.Drawing.Size(117, 19)
        Me.valDateTime.TabIndex = 5
        Me.valDateTime.Text = "(no data...)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(478, 44)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Car Date/Time"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(478, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Processing"
        '
        'valProcessing
        '
        Me.valProcessing.AutoSize = True
        Me.valProcessing.Location = New System.Drawing.Point(639, 19)
        Me.valProcessing.Name = "valProcessing"
        Me.valProcessing.Size = New System.Drawing.Size(117, 19)
        Me.valProcessing.TabIndex = 7
        Me.valProcessing.Text = "(no data...)"
        '
        'valMPH
        '
        Me.valMPH.AutoSize = True
        Me.valMPH.Location = New System.Drawing.Point(639, 253)
        Me.valMPH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valMPH.Name = "valMPH"
        Me.valMPH.Size = New System.Drawing.Size(45, 19)
        Me.valMPH.TabIndex = 9
        Me.valMPH.Text = "(..)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(480, 253)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 19)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "MPH"
        '
        'valSteering
        '
        Me.valSteering.AutoSize = True
        Me.valSteering.Location = New System.Drawing.Point(586, 276)
        Me.valSteering.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valSteering.Name = "valSteering"
        Me.valSteering.Size = New System.Drawing.Size(117, 19)
        Me.valSteering.TabIndex = 11
        Me.valSteering.Text = "(no data...)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(480, 276)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 19)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Steering"
        '
        'chkScrollData
        '
        Me.chkScrollData.AutoSize = True
        Me.chkScrollData.Checked = True
        Me.chkScrollData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScrollData.Location = New System.Drawing.Point(149, 27)
        Me.chkScrollData.Name = "chkScrollData"
        Me.chkScrollData.Size = New System.Drawing.Size(127, 23)
        Me.chkScrollData.TabIndex = 12
        Me.chkScrollData.Text = "Scroll Data"
        Me.chkScrollData.UseVisualStyleBackColor = True
        '
        'valSteeringArrow
        '
        Me.valSteeringArrow.AutoSize = True
        Me.valSteeringArrow.Font = New System.Drawing.Font("Segoe UI Symbol", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valSteeringArrow.Location = New System.Drawing.Point(639, 272)
        Me.valSteeringArrow.Name = "valSteeringArrow"
        Me.valSteeringArrow.Size = New System.Drawing.Size(17, 25)
        Me.valSteeringArrow.TabIndex = 13
        Me.valSteeringArrow.Text = "|"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(480, 299)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 19)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Indicators"
        '
        'valIndicatorsArrow
        '
        Me.valIndicatorsArrow.AutoSize = True
        Me.valIndicatorsArrow.Font = New System.Drawing.Font("Segoe UI Symbol", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valIndicatorsArrow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.valIndicatorsArrow.Location = New System.Drawing.Point(639, 293)
        Me.valIndicatorsArrow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valIndicatorsArrow.Name = "valIndicatorsArrow"
        Me.valIndicatorsArrow.Size = New System.Drawing.Size(20, 25)
        Me.valIndicatorsArrow.TabIndex = 15
        Me.valIndicatorsArrow.Text = "-"
        '
        'valDrivingMode
        '
        Me.valDrivingMode.AutoSize = True
        Me.valDrivingMode.Location = New System.Drawing.Point(639, 207)
        Me.valDrivingMode.Name = "valDrivingMode"
        Me.valDrivingMode.Size = New System.Drawing.Size(117, 19)
        Me.valDrivingMode.TabIndex = 17
        Me.valDrivingMode.Text = "(no data...)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(480, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 19)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Drive Mode"
        '
        'valStopStartButton
        '
        Me.valStopStartButton.AutoSize = True
        Me.valStopStartButton.Location = New System.Drawing.Point(639, 138)
        Me.valStopStartButton.Name = "valStopStartButton"
        Me.valStopStartButton.Size = New System.Drawing.Size(117, 19)
        Me.valStopStartButton.TabIndex = 19
        Me.valStopStartButton.Text = "(no data...)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(480, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 19)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Stop/Start"
        '
        'valGlowPlug
        '
        Me.valGlowPlug.AutoSize = True
        Me.valGlowPlug.Location = New System.Drawing.Point(639, 161)
        Me.valGlowPlug.Name = "valGlowPlug"
        Me.valGlowPlug.Size = New System.Drawing.Size(117, 19)
        Me.valGlowPlug.TabIndex = 21
        Me.valGlowPlug.Text = "(no data...)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(480, 161)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 19)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Glow Active ?"
        '
        'txtUnexpectedDataChanges
        '
        Me.txtUnexpectedDataChanges.Location = New System.Drawing.Point(18, 544)
        Me.txtUnexpectedDataChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnexpectedDataChanges.Multiline = True
        Me.txtUnexpectedDataChanges.Name = "txtUnexpectedDataChanges"
        Me.txtUnexpectedDataChanges.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUnexpectedDataChanges.Size = New System.Drawing.Size(438, 157)
        Me.txtUnexpectedDataChanges.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 517)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(306, 19)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "New ID or Unexpected Data Changes"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(483, 631)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 19)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "0x490- ???"
        '
        'val0x490
        '
        Me.val0x490.AutoSize = True
        Me.val0x490.Location = New System.Drawing.Point(750, 631)
        Me.val0x490.Name = "val0x490"
        Me.val0x490.Size = New System.Drawing.Size(117, 19)
        Me.val0x490.TabIndex = 26
        Me.val0x490.Text = "(no data...)"
        '
        'val0x220D6
        '
        Me.val0x220D6.AutoSize = True
        Me.val0x220D6.Location = New System.Drawing.Point(750, 654)
        Me.val0x220D6.Name = "val0x220D6"
        Me.val0x220D6.Size = New System.Drawing.Size(117, 19)
        Me.val0x220D6.TabIndex = 29
        Me.val0x220D6.Text = "(no data...)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(483, 654)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(207, 19)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "0x220_D6-Volt or curr?"
        '
        'Val0x220D1
        '
        Me.Val0x220D1.AutoSize = True
        Me.Val0x220D1.Location = New System.Drawing.Point(750, 677)
        Me.Val0x220D1.Name = "Val0x220D1"
        Me.Val0x220D1.Size = New System.Drawing.Size(117, 19)
        Me.Val0x220D1.TabIndex = 31
        Me.Val0x220D1.Text = "(no data...)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(483, 677)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(117, 19)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "0x220_D1 ???"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DataToolStripMenuItem, Me.ConvertersToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1142, 24)
        Me.MenuStrip1.TabIndex = 32
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'DataToolStripMenuItem
        '
        Me.DataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.COMRecorderToolStripMenuItem, Me.CompareDataToolStripMenuItem, Me.PointInTimeToolStripMenuItem})
        Me.DataToolStripMenuItem.Name = "DataToolStripMenuItem"
        Me.DataToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.DataToolStripMenuItem.Text = "Functions"
        '
        'COMRecorderToolStripMenuItem
        '
        Me.COMRecorderToolStripMenuItem.Name = "COMRecorderToolStripMenuItem"
        Me.COMRecorderToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.COMRecorderToolStripMenuItem.Text = "COM Recorder"
        '
        'CompareDataToolStripMenuItem
        '
        Me.CompareDataToolStripMenuItem.Name = "CompareDataToolStripMenuItem"
        Me.CompareDataToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CompareDataToolStripMenuItem.Text = "Compare Data"
        '
        'PointInTimeToolStripMenuItem
        '
        Me.PointInTimeToolStripMenuItem.Name = "PointInTimeToolStripMenuItem"
        Me.PointInTimeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PointInTimeToolStripMenuItem.Text = "Point in Time"
        '
        'ConvertersToolStripMenuItem
        '
        Me.ConvertersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogConvertBus01To12ToolStripMenuItem, Me.LogSeparateBusesToolStripMenuItem, Me.RemoveIDToolStripMenuItem, Me.LogConvertFL2SpecialIDsToolStripMenuItem})
        Me.ConvertersToolStripMenuItem.Name = "ConvertersToolStripMenuItem"
        Me.ConvertersToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.ConvertersToolStripMenuItem.Text = "Converters"
        '
        'LogSeparateBusesToolStripMenuItem
        '
        Me.LogSeparateBusesToolStripMenuItem.Name = "LogSeparateBusesToolStripMenuItem"
        Me.LogSeparateBusesToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.LogSeparateBusesToolStripMenuItem.Text = "Log Separate Buses"
        '
        'RemoveIDToolStripMenuItem
        '
        Me.RemoveIDToolStripMenuItem.Name = "RemoveIDToolStripMenuItem"
        Me.RemoveIDToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.RemoveIDToolStripMenuItem.Text = "Log Remove ID"
        '
        'LogConvertFL2SpecialIDsToolStripMenuItem
        '
        Me.LogConvertFL2SpecialIDsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KeepUnchangedDataToolStripMenuItem, Me.CleanseUnchangedDataToolStripMenuItem})
        Me.LogConvertFL2SpecialIDsToolStripMenuItem.Name = "LogConvertFL2SpecialIDsToolStripMenuItem"
        Me.LogConvertFL2SpecialIDsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.LogConvertFL2SpecialIDsToolStripMenuItem.Text = "Log Convert FL2 Special IDs"
        '
        'KeepUnchangedDataToolStripMenuItem
        '
        Me.KeepUnchangedDataToolStripMenuItem.Name = "KeepUnchangedDataToolStripMenuItem"
        Me.KeepUnchangedDataToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.KeepUnchangedDataToolStripMenuItem.Text = "Keep Unchanged Data"
        '
        'CleanseUnchangedDataToolStripMenuItem
        '
        Me.CleanseUnchangedDataToolStripMenuItem.Name = "CleanseUnchangedDataToolStripMenuItem"
        Me.CleanseUnchangedDataToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.CleanseUnchangedDataToolStripMenuItem.Text = "Cleanse Unchanged Data"
        '
        'LogConvertBus01To12ToolStripMenuItem
        '
        Me.LogConvertBus01To12ToolStripMenuItem.Name = "LogConvertBus01To12ToolStripMenuItem"
        Me.LogConvertBus01To12ToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.LogConvertBus01To12ToolStripMenuItem.Text = "Log Convert Bus 0 && 1 to 1 && 2"
        '
        'ValDistEmpty
        '
        Me.ValDistEmpty.AutoSize = True
        Me.ValDistEmpty.Location = New System.Drawing.Point(641, 348)
        Me.ValDistEmpty.Name = "ValDistEmpty"
        Me.ValDistEmpty.Size = New System.Drawing.Size(117, 19)
        Me.ValDistEmpty.TabIndex = 36
        Me.ValDistEmpty.Text = "(no data...)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(480, 348)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(108, 19)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "Dist. Empty"
        '
        'valODOMiles
        '
        Me.valODOMiles.AutoSize = True
        Me.valODOMiles.Location = New System.Drawing.Point(639, 184)
        Me.valODOMiles.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valODOMiles.Name = "valODOMiles"
        Me.valODOMiles.Size = New System.Drawing.Size(117, 19)
        Me.valODOMiles.TabIndex = 38
        Me.valODOMiles.Text = "(no data...)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(480, 184)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 19)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "ODO Miles"
        '
        'valBatteryAge
        '
        Me.valBatteryAge.AutoSize = True
        Me.valBatteryAge.Location = New System.Drawing.Point(639, 115)
        Me.valBatteryAge.Name = "valBatteryAge"
        Me.valBatteryAge.Size = New System.Drawing.Size(117, 19)
        Me.valBatteryAge.TabIndex = 40
        Me.valBatteryAge.Text = "(no data...)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(478, 114)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 19)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Battery Age"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(480, 322)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 19)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Fuel Gauge"
        '
        'pbrFuelGauge
        '
        Me.pbrFuelGauge.ForeColor = System.Drawing.Color.Blue
        Me.pbrFuelGauge.Location = New System.Drawing.Point(646, 324)
        Me.pbrFuelGauge.Name = "pbrFuelGauge"
        Me.pbrFuelGauge.Size = New System.Drawing.Size(125, 14)
        Me.pbrFuelGauge.Step = 2
        Me.pbrFuelGauge.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbrFuelGauge.TabIndex = 42
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.valMedia_c)
        Me.GroupBox1.Controls.Add(Me.valMedia_b)
        Me.GroupBox1.Controls.Add(Me.valMedia_a)
        Me.GroupBox1.Location = New System.Drawing.Point(482, 517)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(469, 106)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Media"
        '
        'valMedia_c
        '
        Me.valMedia_c.AutoSize = True
        Me.valMedia_c.Location = New System.Drawing.Point(62, 73)
        Me.valMedia_c.Name = "valMedia_c"
        Me.valMedia_c.Size = New System.Drawing.Size(117, 19)
        Me.valMedia_c.TabIndex = 34
        Me.valMedia_c.Text = "(no data...)"
        '
        'valMedia_b
        '
        Me.valMedia_b.AutoSize = True
        Me.valMedia_b.Location = New System.Drawing.Point(62, 50)
        Me.valMedia_b.Name = "valMedia_b"
        Me.valMedia_b.Size = New System.Drawing.Size(117, 19)
        Me.valMedia_b.TabIndex = 33
        Me.valMedia_b.Text = "(no data...)"
        '
        'valMedia_a
        '
        Me.valMedia_a.AutoSize = True
        Me.valMedia_a.Location = New System.Drawing.Point(62, 27)
        Me.valMedia_a.Name = "valMedia_a"
        Me.valMedia_a.Size = New System.Drawing.Size(117, 19)
        Me.valMedia_a.TabIndex = 32
        Me.valMedia_a.Text = "(no data...)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(843, 187)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 19)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "C   B   A"
        '
        'val0x392_D3
        '
        Me.val0x392_D3.AutoSize = True
        Me.val0x392_D3.Location = New System.Drawing.Point(729, 253)
        Me.val0x392_D3.Name = "val0x392_D3"
        Me.val0x392_D3.Size = New System.Drawing.Size(117, 19)
        Me.val0x392_D3.TabIndex = 51
        Me.val0x392_D3.Text = "(no data...)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(729, 230)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(126, 19)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "0x392_D3  ???"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(480, 419)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(108, 19)
        Me.Label21.TabIndex = 52
        Me.Label21.Text = "Engine Temp"
        '
        'valCarAge
        '
        Me.valCarAge.AutoSize = True
        Me.valCarAge.Location = New System.Drawing.Point(639, 92)
        Me.valCarAge.Name = "valCarAge"
        Me.valCarAge.Size = New System.Drawing.Size(117, 19)
        Me.valCarAge.TabIndex = 56
        Me.valCarAge.Text = "(no data...)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(478, 91)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 19)
        Me.Label22.TabIndex = 55
        Me.Label22.Text = "Car Age"
        '
        'valAmbientTemperature
        '
        Me.valAmbientTemperature.AutoSize = True
        Me.valAmbientTemperature.Location = New System.Drawing.Point(960, 19)
        Me.valAmbientTemperature.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.valAmbientTemperature.Name = "valAmbientTemperature"
        Me.valAmbientTemperature.Size = New System.Drawing.Size(54, 19)
        Me.valAmbientTemperature.TabIndex = 61
        Me.valAmbientTemperature.Text = "(N/A)"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(821, 19)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 19)
        Me.Label25.TabIndex = 60
        Me.Label25.Text = "Temperature"
        '
        'valFuelTemperature
        '
        Me.valFuelTemperature.AutoSize = True
        Me.valFuelTemperature.Location = New System.Drawing.Point(642, 371)
        Me.valFuelTemperature.Name = "valFuelTemperature"
        Me.valFuelTemperature.Size = New System.Drawing.Size(117, 19)
        Me.valFuelTemperature.TabIndex = 63
        Me.valFuelTemperature.Text = "(no data...)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(480, 371)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(135, 19)
        Me.Label26.TabIndex = 62
        Me.Label26.Text = "Fuel Temp  ? ~"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(480, 394)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(126, 19)
        Me.Label24.TabIndex = 64
        Me.Label24.Text = "4E1_D1 ? Temp"
        '
        'valaTemperature
        '
        Me.valaTemperature.AutoSize = True
        Me.valaTemperature.Location = New System.Drawing.Point(642, 394)
        Me.valaTemperature.Name = "valaTemperature"
        Me.valaTemperature.Size = New System.Drawing.Size(117, 19)
        Me.valaTemperature.TabIndex = 65
        Me.valaTemperature.Text = "(no data...)"
        '
        'valGearEstimated
        '
        Me.valGearEstimated.AutoSize = True
        Me.valGearEstimated.Font = New System.Drawing.Font("Consolas", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valGearEstimated.Location = New System.Drawing.Point(1011, 104)
        Me.valGearEstimated.Name = "valGearEstimated"
        Me.valGearEstimated.Size = New System.Drawing.Size(30, 32)
        Me.valGearEstimated.TabIndex = 66
        Me.valGearEstimated.Text = "-"
        '
        'valGearValue
        '
        Me.valGearValue.AutoSize = True
        Me.valGearValue.Location = New System.Drawing.Point(1080, 58)
        Me.valGearValue.Name = "valGearValue"
        Me.valGearValue.Size = New System.Drawing.Size(18, 19)
        Me.valGearValue.TabIndex = 67
        Me.valGearValue.Text = "-"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(1003, 81)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(45, 19)
        Me.Label27.TabIndex = 73
        Me.Label27.Text = "Gear"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(948, 58)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 19)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = "Gear Ratio:"
        '
        'valEngineTemperature
        '
        Me.valEngineTemperature.ForeColor = System.Drawing.Color.Blue
        Me.valEngineTemperature.Location = New System.Drawing.Point(646, 428)
        Me.valEngineTemperature.Maximum = 1150
        Me.valEngineTemperature.Name = "valEngineTemperature"
        Me.valEngineTemperature.Size = New System.Drawing.Size(125, 14)
        Me.valEngineTemperature.Step = 2
        Me.valEngineTemperature.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.valEngineTemperature.TabIndex = 77
        '
        'valCarVIN
        '
        Me.valCarVIN.AutoSize = True
        Me.valCarVIN.Location = New System.Drawing.Point(639, 69)
        Me.valCarVIN.Name = "valCarVIN"
        Me.valCarVIN.Size = New System.Drawing.Size(117, 19)
        Me.valCarVIN.TabIndex = 79
        Me.valCarVIN.Text = "(no data...)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(478, 68)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 19)
        Me.Label23.TabIndex = 78
        Me.Label23.Text = "Car VIN"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(480, 445)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(180, 19)
        Me.Label19.TabIndex = 80
        Me.Label19.Text = "Heated Front Window"
        '
        'valHeatedFrontWindow
        '
        Me.valHeatedFrontWindow.AutoSize = True
        Me.valHeatedFrontWindow.Location = New System.Drawing.Point(705, 445)
        Me.valHeatedFrontWindow.Name = "valHeatedFrontWindow"
        Me.valHeatedFrontWindow.Size = New System.Drawing.Size(54, 19)
        Me.valHeatedFrontWindow.TabIndex = 81
        Me.valHeatedFrontWindow.Text = "(...)"
        '
        'valHeatedRearWindow
        '
        Me.valHeatedRearWindow.AutoSize = True
        Me.valHeatedRearWindow.Location = New System.Drawing.Point(705, 468)
        Me.valHeatedRearWindow.Name = "valHeatedRearWindow"
        Me.valHeatedRearWindow.Size = New System.Drawing.Size(54, 19)
        Me.valHeatedRearWindow.TabIndex = 83
        Me.valHeatedRearWindow.Text = "(...)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(480, 468)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(180, 19)
        Me.Label30.TabIndex = 82
        Me.Label30.Text = "Heated Rear  Window"
        '
        'chkRealTime
        '
        Me.chkRealTime.AutoSize = True
        Me.chkRealTime.Checked = True
        Me.chkRealTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRealTime.Location = New System.Drawing.Point(18, 27)
        Me.chkRealTime.Name = "chkRealTime"
        Me.chkRealTime.Size = New System.Drawing.Size(109, 23)
        Me.chkRealTime.TabIndex = 84
        Me.chkRealTime.Text = "Real Time"
        Me.chkRealTime.UseVisualStyleBackColor = True
        '
        'chkSerialOutput
        '
        Me.chkSerialOutput.AutoSize = True
        Me.chkSerialOutput.Location = New System.Drawing.Point(18, 54)
        Me.chkSerialOutput.Name = "chkSerialOutput"
        Me.chkSerialOutput.Size = New System.Drawing.Size(145, 23)
        Me.chkSerialOutput.TabIndex = 85
        Me.chkSerialOutput.Text = "Serial Output"
        Me.chkSerialOutput.UseVisualStyleBackColor = True
        '
        'cboComPorts
        '
        Me.cboComPorts.FormattingEnabled = True
        Me.cboComPorts.Location = New System.Drawing.Point(18, 81)
        Me.cboComPorts.Name = "cboComPorts"
        Me.cboComPorts.Size = New System.Drawing.Size(121, 27)
        Me.cboComPorts.TabIndex = 86
        '
        'picBrakeGrey
        '
        Me.picBrakeGrey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBrakeGrey.Location = New System.Drawing.Point(882, 87)
        Me.picBrakeGrey.Name = "picBrakeGrey"
        Me.picBrakeGrey.Size = New System.Drawing.Size(14, 100)
        Me.picBrakeGrey.TabIndex = 75
        Me.picBrakeGrey.TabStop = False
        '
        'picForwardButton
        '
        Me.picForwardButton.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Forward_Button
        Me.picForwardButton.Location = New System.Drawing.Point(426, 26)
        Me.picForwardButton.Name = "picForwardButton"
        Me.picForwardButton.Size = New System.Drawing.Size(30, 30)
        Me.picForwardButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForwardButton.TabIndex = 72
        Me.picForwardButton.TabStop = False
        '
        'picBackwardButton
        '
        Me.picBackwardButton.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Backwards_Button
        Me.picBackwardButton.Location = New System.Drawing.Point(282, 26)
        Me.picBackwardButton.Name = "picBackwardButton"
        Me.picBackwardButton.Size = New System.Drawing.Size(30, 30)
        Me.picBackwardButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBackwardButton.TabIndex = 71
        Me.picBackwardButton.TabStop = False
        '
        'picStopButton
        '
        Me.picStopButton.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Stop_Button
        Me.picStopButton.Location = New System.Drawing.Point(318, 26)
        Me.picStopButton.Name = "picStopButton"
        Me.picStopButton.Size = New System.Drawing.Size(30, 30)
        Me.picStopButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picStopButton.TabIndex = 70
        Me.picStopButton.TabStop = False
        '
        'picPauseButton
        '
        Me.picPauseButton.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Pause_Button
        Me.picPauseButton.Location = New System.Drawing.Point(390, 26)
        Me.picPauseButton.Name = "picPauseButton"
        Me.picPauseButton.Size = New System.Drawing.Size(30, 30)
        Me.picPauseButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPauseButton.TabIndex = 69
        Me.picPauseButton.TabStop = False
        '
        'picPlayButton
        '
        Me.picPlayButton.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Play_Button
        Me.picPlayButton.Location = New System.Drawing.Point(354, 26)
        Me.picPlayButton.Name = "picPlayButton"
        Me.picPlayButton.Size = New System.Drawing.Size(30, 30)
        Me.picPlayButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPlayButton.TabIndex = 68
        Me.picPlayButton.TabStop = False
        '
        'picHandBrake
        '
        Me.picHandBrake.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Hand_Brake
        Me.picHandBrake.Location = New System.Drawing.Point(874, 56)
        Me.picHandBrake.Name = "picHandBrake"
        Me.picHandBrake.Size = New System.Drawing.Size(26, 21)
        Me.picHandBrake.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picHandBrake.TabIndex = 59
        Me.picHandBrake.TabStop = False
        Me.picHandBrake.Visible = False
        '
        'picFuelWarning
        '
        Me.picFuelWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFuelWarning.Image = Global.Freelander2_CAN_Sniffer.My.Resources.Resources.Fuel_Warning_Light
        Me.picFuelWarning.Location = New System.Drawing.Point(617, 319)
        Me.picFuelWarning.Name = "picFuelWarning"
        Me.picFuelWarning.Size = New System.Drawing.Size(23, 26)
        Me.picFuelWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFuelWarning.TabIndex = 58
        Me.picFuelWarning.TabStop = False
        Me.picFuelWarning.Visible = False
        '
        'picClutchGrey
        '
        Me.picClutchGrey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picClutchGrey.Location = New System.Drawing.Point(844, 87)
        Me.picClutchGrey.Name = "picClutchGrey"
        Me.picClutchGrey.Size = New System.Drawing.Size(14, 100)
        Me.picClutchGrey.TabIndex = 49
        Me.picClutchGrey.TabStop = False
        '
        'picClutchGreen
        '
        Me.picClutchGreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picClutchGreen.Location = New System.Drawing.Point(844, 87)
        Me.picClutchGreen.Name = "picClutchGreen"
        Me.picClutchGreen.Size = New System.Drawing.Size(14, 100)
        Me.picClutchGreen.TabIndex = 48
        Me.picClutchGreen.TabStop = False
        '
        'picAcceleratorGrey
        '
        Me.picAcceleratorGrey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAcceleratorGrey.Location = New System.Drawing.Point(916, 87)
        Me.picAcceleratorGrey.Name = "picAcceleratorGrey"
        Me.picAcceleratorGrey.Size = New System.Drawing.Size(14, 100)
        Me.picAcceleratorGrey.TabIndex = 47
        Me.picAcceleratorGrey.TabStop = False
        '
        'picAcceleratorGreen
        '
        Me.picAcceleratorGreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picAcceleratorGreen.Location = New System.Drawing.Point(916, 87)
        Me.picAcceleratorGreen.Name = "picAcceleratorGreen"
        Me.picAcceleratorGreen.Size = New System.Drawing.Size(14, 100)
        Me.picAcceleratorGreen.TabIndex = 46
        Me.picAcceleratorGreen.TabStop = False
        '
        'picBrakeGreen
        '
        Me.picBrakeGreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picBrakeGreen.Location = New System.Drawing.Point(882, 87)
        Me.picBrakeGreen.Name = "picBrakeGreen"
        Me.picBrakeGreen.Size = New System.Drawing.Size(14, 100)
        Me.picBrakeGreen.TabIndex = 76
        Me.picBrakeGreen.TabStop = False
        '
        'frmAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1142, 717)
        Me.Controls.Add(Me.cboComPorts)
        Me.Controls.Add(Me.chkSerialOutput)
        Me.Controls.Add(Me.chkRealTime)
        Me.Controls.Add(Me.valHeatedRearWindow)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.valHeatedFrontWindow)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.valCarVIN)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.valEngineTemperature)
        Me.Controls.Add(Me.picBrakeGrey)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.picForwardButton)
        Me.Controls.Add(Me.picBackwardButton)
        Me.Controls.Add(Me.picStopButton)
        Me.Controls.Add(Me.picPauseButton)
        Me.Controls.Add(Me.picPlayButton)
        Me.Controls.Add(Me.valGearValue)
        Me.Controls.Add(Me.valGearEstimated)
        Me.Controls.Add(Me.valaTemperature)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.valFuelTemperature)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.valAmbientTemperature)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.picHandBrake)
        Me.Controls.Add(Me.picFuelWarning)
        Me.Controls.Add(Me.valCarAge)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.val0x392_D3)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.picClutchGrey)
        Me.Controls.Add(Me.picClutchGreen)
        Me.Controls.Add(Me.picAcceleratorGrey)
        Me.Controls.Add(Me.picAcceleratorGreen)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbrFuelGauge)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.valBatteryAge)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.valODOMiles)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ValDistEmpty)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Val0x220D1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.val0x220D6)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.val0x490)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtUnexpectedDataChanges)
        Me.Controls.Add(Me.valGlowPlug)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.valStopStartButton)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.valDrivingMode)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.valIndicatorsArrow)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.valSteeringArrow)
        Me.Controls.Add(Me.chkScrollData)
        Me.Controls.Add(Me.valSteering)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.valMPH)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.valProcessing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.valDateTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.valRPM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtScroller)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.picBrakeGreen)
        Me.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log File Analysis"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picBrakeGrey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForwardButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackwardButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStopButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPauseButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlayButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHandBrake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFuelWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picClutchGrey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picClutchGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAcceleratorGrey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAcceleratorGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBrakeGreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtScroller As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents valRPM As Label
    Friend WithEvents valDateTime As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents valProcessing As Label
    Friend WithEvents valMPH As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents valSteering As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents chkScrollData As CheckBox
    Friend WithEvents valSteeringArrow As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents valIndicatorsArrow As Label
    Friend WithEvents valDrivingMode As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents valGlowPlug As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtUnexpectedDataChanges As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents valStopStartButton As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents val0x490 As Label
    Friend WithEvents val0x220D6 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Val0x220D1 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents COMRecorderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ValDistEmpty As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents CompareDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents valODOMiles As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents valBatteryAge As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents pbrFuelGauge As ProgressBar
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents valMedia_c As Label
    Friend WithEvents valMedia_b As Label
    Friend WithEvents valMedia_a As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents picAcceleratorGreen As PictureBox
    Friend WithEvents picAcceleratorGrey As PictureBox
    Friend WithEvents picClutchGreen As PictureBox
    Friend WithEvents picClutchGrey As PictureBox
    Friend WithEvents val0x392_D3 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents valCarAge As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents picFuelWarning As PictureBox
    Friend WithEvents picHandBrake As PictureBox
    Friend WithEvents valAmbientTemperature As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents valFuelTemperature As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents valaTemperature As Label
    Friend WithEvents valGearEstimated As Label
    Friend WithEvents valGearValue As Label
    Friend WithEvents picPlayButton As PictureBox
    Friend WithEvents picPauseButton As PictureBox
    Friend WithEvents picStopButton As PictureBox
    Friend WithEvents picBackwardButton As PictureBox
    Friend WithEvents picForwardButton As PictureBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents picBrakeGrey As PictureBox
    Friend WithEvents picBrakeGreen As PictureBox
    Friend WithEvents valEngineTemperature As ProgressBar
    Friend WithEvents valCarVIN As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents valHeatedFrontWindow As Label
    Friend WithEvents valHeatedRearWindow As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents chkRealTime As CheckBox
    Friend WithEvents chkSerialOutput As CheckBox
    Friend WithEvents cboComPorts As ComboBox
    Friend WithEvents PointInTimeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConvertersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LogSeparateBusesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LogConvertFL2SpecialIDsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LogConvertBus01To12ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KeepUnchangedDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CleanseUnchangedDataToolStripMenuItem As ToolStripMenuItem
End Class
