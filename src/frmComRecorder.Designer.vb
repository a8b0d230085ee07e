<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComRecorder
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
        Me.comboComPorts = New System.Windows.Forms.ComboBox()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.lblRecordingStatus = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pbCan0 = New System.Windows.Forms.ProgressBar()
        Me.lblCan0BusActivity = New System.Windows.Forms.Label()
        Me.lblCan1BusActivity = New System.Windows.Forms.Label()
        Me.pbCan1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'comboComPorts
        '
        Me.comboComPorts.FormattingEnabled = True
        Me.comboComPorts.Location = New System.Drawing.Point(12, 12)
        Me.comboComPorts.Name = "comboComPorts"
        Me.comboComPorts.Size = New System.Drawing.Size(121, 24)
        Me.comboComPorts.Sorted = True
        Me.comboComPorts.TabIndex = 1
        Me.comboComPorts.Text = "Select COM"
        '
        'btnRecord
        '
        Me.btnRecord.Location = New System.Drawing.Point(166, 12)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(75, 23)
        Me.btnRecord.TabIndex = 3
        Me.btnRecord.Text = "Record"
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'lblRecordingStatus
        '
        Me.lblRecordingStatus.AutoSize = True
        Me.lblRecordingStatus.Location = New System.Drawing.Point(262, 15)
        Me.lblRecordingStatus.Name = "lblRecordingStatus"
        Me.lblRecordingStatus.Size = New System.Drawing.Size(61, 17)
        Me.lblRecordingStatus.TabIndex = 4
        Me.lblRecordingStatus.Text = "Stopped"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(380, 13)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pbCan0
        '
        Me.pbCan0.Location = New System.Drawing.Point(139, 48)
        Me.pbCan0.Name = "pbCan0"
        Me.pbCan0.Size = New System.Drawing.Size(100, 23)
        Me.pbCan0.TabIndex = 6
        '
        'lblCan0BusActivity
        '
        Me.lblCan0BusActivity.AutoSize = True
        Me.lblCan0BusActivity.Location = New System.Drawing.Point(12, 48)
        Me.lblCan0BusActivity.Name = "lblCan0BusActivity"
        Me.lblCan0BusActivity.Size = New System.Drawing.Size(121, 17)
        Me.lblCan0BusActivity.TabIndex = 7
        Me.lblCan0BusActivity.Text = "Can0 Bus Activity:"
        '
        'lblCan1BusActivity
        '
        Me.lblCan1BusActivity.AutoSize = True
        Me.lblCan1BusActivity.Location = New System.Drawing.Point(12, 77)
        Me.lblCan1BusActivity.Name = "lblCan1BusActivity"
        Me.lblCan1BusActivity.Size = New System.Drawing.Size(121, 17)
        Me.lblCan1BusActivity.TabIndex = 9
        Me.lblCan1BusActivity.Text = "Can1 Bus Activity:"
        '
        'pbCan1
        '
        Me.pbCan1.Location = New System.Drawing.Point(139, 77)
        Me.pbCan1.Name = "pbCan1"
        Me.pbCan1.Size = New System.Drawing.Size(100, 23)
        Me.pbCan1.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(168, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 17)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "|"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(147, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "|"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(158, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "|"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(172, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "|"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(380, 70)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmComRecorder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 120)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblCan1BusActivity)
        Me.Controls.Add(Me.pbCan1)
        Me.Controls.Add(Me.lblCan0BusActivity)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblRecordingStatus)
        Me.Controls.Add(Me.btnRecord)
        Me.Controls.Add(Me.comboComPorts)
        Me.Controls.Add(Me.pbCan0)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Name = "frmComRecorder"
        Me.Text = "COM Recorder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents comboComPorts As ComboBox
    Friend WithEvents btnRecord As Button
    Friend WithEvents lblRecordingStatus As Label
    Friend WithEvents btnExit As Button
    Friend WithEvents pbCan0 As ProgressBar
    Friend WithEvents lblCan0BusActivity As Label
    Friend WithEvents lblCan1BusActivity As Label
    Friend WithEvents pbCan1 As ProgressBar
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
End Class
