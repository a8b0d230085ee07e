<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPointInTime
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtTime = New System.Windows.Forms.MaskedTextBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.txtSelection = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.lblMainFileName = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblStatusOfSelection = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(52, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(52, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Time"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "MS Car Age"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "MS 0x490D3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "HS Car Age"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "HS 0x3D3D1"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(88, 35)
        Me.txtDate.Mask = "00/00/0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(100, 20)
        Me.txtDate.TabIndex = 6
        Me.txtDate.ValidatingType = GetType(Date)
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(89, 63)
        Me.txtTime.Mask = "90:00:00"
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(100, 20)
        Me.txtTime.TabIndex = 7
        Me.txtTime.ValidatingType = GetType(Date)
        '
        'btnFind
        '
        Me.btnFind.Enabled = False
        Me.btnFind.Location = New System.Drawing.Point(306, 168)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'txtSelection
        '
        Me.txtSelection.Font = New System.Drawing.Font("Consolas", 12.0!)
        Me.txtSelection.Location = New System.Drawing.Point(13, 197)
        Me.txtSelection.Multiline = True
        Me.txtSelection.Name = "txtSelection"
        Me.txtSelection.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelection.Size = New System.Drawing.Size(859, 335)
        Me.txtSelection.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(59, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "File"
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Location = New System.Drawing.Point(355, 2)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(25, 24)
        Me.btnSelectFile.TabIndex = 12
        Me.btnSelectFile.Text = "..."
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'lblMainFileName
        '
        Me.lblMainFileName.AutoSize = True
        Me.lblMainFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMainFileName.Location = New System.Drawing.Point(89, 9)
        Me.lblMainFileName.MaximumSize = New System.Drawing.Size(260, 15)
        Me.lblMainFileName.MinimumSize = New System.Drawing.Size(260, 15)
        Me.lblMainFileName.Name = "lblMainFileName"
        Me.lblMainFileName.Size = New System.Drawing.Size(260, 15)
        Me.lblMainFileName.TabIndex = 13
        Me.lblMainFileName.Text = "Select File"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(13, 539)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = "Status:"
        '
        'lblStatusOfSelection
        '
        Me.lblStatusOfSelection.AutoSize = True
        Me.lblStatusOfSelection.Location = New System.Drawing.Point(60, 539)
        Me.lblStatusOfSelection.Name = "lblStatusOfSelection"
        Me.lblStatusOfSelection.Size = New System.Drawing.Size(63, 13)
        Me.lblStatusOfSelection.TabIndex = 15
        Me.lblStatusOfSelection.Text = "Select Data"
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(767, 539)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(105, 23)
        Me.btnExport.TabIndex = 16
        Me.btnExport.Text = "Split and Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        '
        'frmPointInTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 583)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lblStatusOfSelection)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblMainFileName)
        Me.Controls.Add(Me.btnSelectFile)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSelection)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPointInTime"
        Me.Text = "Point in Time (find data in a CAN file)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtDate As MaskedTextBox
    Friend WithEvents txtTime As MaskedTextBox
    Friend WithEvents btnFind As Button
    Friend WithEvents txtSelection As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents btnSelectFile As Button
    Friend WithEvents lblMainFileName As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblStatusOfSelection As Label
    Friend WithEvents btnExport As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
End Class
