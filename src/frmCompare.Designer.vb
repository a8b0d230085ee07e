<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompare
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
        lblCompareFilename1 = New Label()
        btnCompareFilename1 = New Button()
        btnCompareFilename2 = New Button()
        lblCompareFilename2 = New Label()
        btnCompare = New Button()
        cbxFL2Special = New CheckBox()
        pgbCompareFilename1 = New ProgressBar()
        pgbCompareFilename2 = New ProgressBar()
        rtxtCompareFilename1 = New RichTextBox()
        rtxtCompareFilename2 = New RichTextBox()
        btnCleanse = New Button()
        SuspendLayout()
        ' 
        ' lblCompareFilename1
        ' 
        lblCompareFilename1.AutoSize = True
        lblCompareFilename1.BorderStyle = BorderStyle.FixedSingle
        lblCompareFilename1.Location = New Point(17, 18)
        lblCompareFilename1.MinimumSize = New Size(480, 2)
        lblCompareFilename1.Name = "lblCompareFilename1"
        lblCompareFilename1.RightToLeft = RightToLeft.Yes
        lblCompareFilename1.Size = New Size(480, 19)
        lblCompareFilename1.TabIndex = 0
        lblCompareFilename1.Text = "Select File"
        lblCompareFilename1.TextAlign = ContentAlignment.TopRight
        ' 
        ' btnCompareFilename1
        ' 
        btnCompareFilename1.Location = New Point(506, 16)
        btnCompareFilename1.Name = "btnCompareFilename1"
        btnCompareFilename1.Size = New Size(28, 23)
        btnCompareFilename1.TabIndex = 1
        btnCompareFilename1.Text = "..."
        btnCompareFilename1.UseVisualStyleBackColor = True
        ' 
        ' btnCompareFilename2
        ' 
        btnCompareFilename2.Location = New Point(1329, 16)
        btnCompareFilename2.Name = "btnCompareFilename2"
        btnCompareFilename2.Size = New Size(28, 23)
        btnCompareFilename2.TabIndex = 4
        btnCompareFilename2.Text = "..."
        btnCompareFilename2.UseVisualStyleBackColor = True
        ' 
        ' lblCompareFilename2
        ' 
        lblCompareFilename2.AutoSize = True
        lblCompareFilename2.BorderStyle = BorderStyle.FixedSingle
        lblCompareFilename2.Location = New Point(840, 18)
        lblCompareFilename2.MaximumSize = New Size(480, 19)
        lblCompareFilename2.MinimumSize = New Size(480, 19)
        lblCompareFilename2.Name = "lblCompareFilename2"
        lblCompareFilename2.RightToLeft = RightToLeft.Yes
        lblCompareFilename2.Size = New Size(480, 19)
        lblCompareFilename2.TabIndex = 3
        lblCompareFilename2.Text = "Select File"
        lblCompareFilename2.TextAlign = ContentAlignment.TopRight
        ' 
        ' btnCompare
        ' 
        btnCompare.Enabled = False
        btnCompare.Location = New Point(975, 527)
        btnCompare.Name = "btnCompare"
        btnCompare.Size = New Size(81, 33)
        btnCompare.TabIndex = 6
        btnCompare.Text = "Compare"
        btnCompare.UseVisualStyleBackColor = True
        ' 
        ' cbxFL2Special
        ' 
        cbxFL2Special.AutoSize = True
        cbxFL2Special.Checked = True
        cbxFL2Special.CheckState = CheckState.Checked
        cbxFL2Special.Location = New Point(865, 534)
        cbxFL2Special.Name = "cbxFL2Special"
        cbxFL2Special.Size = New Size(104, 21)
        cbxFL2Special.TabIndex = 7
        cbxFL2Special.Text = "FL2 Special"
        cbxFL2Special.UseVisualStyleBackColor = True
        ' 
        ' pgbCompareFilename1
        ' 
        pgbCompareFilename1.Location = New Point(17, 45)
        pgbCompareFilename1.MarqueeAnimationSpeed = 10
        pgbCompareFilename1.Name = "pgbCompareFilename1"
        pgbCompareFilename1.Size = New Size(517, 23)
        pgbCompareFilename1.Step = 2
        pgbCompareFilename1.TabIndex = 8
        ' 
        ' pgbCompareFilename2
        ' 
        pgbCompareFilename2.Location = New Point(840, 45)
        pgbCompareFilename2.MarqueeAnimationSpeed = 10
        pgbCompareFilename2.Name = "pgbCompareFilename2"
        pgbCompareFilename2.Size = New Size(517, 23)
        pgbCompareFilename2.TabIndex = 9
        ' 
        ' rtxtCompareFilename1
        ' 
        rtxtCompareFilename1.Font = New Font("Consolas", 9F)
        rtxtCompareFilename1.Location = New Point(17, 75)
        rtxtCompareFilename1.Name = "rtxtCompareFilename1"
        rtxtCompareFilename1.ScrollBars = RichTextBoxScrollBars.Vertical
        rtxtCompareFilename1.Size = New Size(817, 441)
        rtxtCompareFilename1.TabIndex = 10
        rtxtCompareFilename1.Text = ""
        rtxtCompareFilename1.WordWrap = False
        ' 
        ' rtxtCompareFilename2
        ' 
        rtxtCompareFilename2.Font = New Font("Consolas", 9F)
        rtxtCompareFilename2.Location = New Point(840, 75)
        rtxtCompareFilename2.Name = "rtxtCompareFilename2"
        rtxtCompareFilename2.ScrollBars = RichTextBoxScrollBars.Vertical
        rtxtCompareFilename2.Size = New Size(817, 441)
        rtxtCompareFilename2.TabIndex = 11
        rtxtCompareFilename2.Text = ""
        rtxtCompareFilename2.WordWrap = False
        ' 
        ' btnCleanse
        ' 
        btnCleanse.Enabled = False
        btnCleanse.Location = New Point(1086, 527)
        btnCleanse.Name = "btnCleanse"
        btnCleanse.Size = New Size(75, 33)
        btnCleanse.TabIndex = 12
        btnCleanse.Text = "Cleanse"
        btnCleanse.UseVisualStyleBackColor = True
        ' 
        ' frmCompare
        ' 
        AutoScaleDimensions = New SizeF(8F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        ClientSize = New Size(1782, 567)
        Controls.Add(btnCleanse)
        Controls.Add(rtxtCompareFilename2)
        Controls.Add(rtxtCompareFilename1)
        Controls.Add(pgbCompareFilename2)
        Controls.Add(pgbCompareFilename1)
        Controls.Add(cbxFL2Special)
        Controls.Add(btnCompare)
        Controls.Add(btnCompareFilename2)
        Controls.Add(lblCompareFilename2)
        Controls.Add(btnCompareFilename1)
        Controls.Add(lblCompareFilename1)
        Name = "frmCompare"
        Text = "Compare Data Files"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblCompareFilename1 As Label
    Friend WithEvents btnCompareFilename1 As Button
    Friend WithEvents btnCompareFilename2 As Button
    Friend WithEvents lblCompareFilename2 As Label
    Friend WithEvents btnCompare As Button
    Friend WithEvents cbxFL2Special As CheckBox
    Friend WithEvents pgbCompareFilename1 As ProgressBar
    Friend WithEvents pgbCompareFilename2 As ProgressBar
    Friend WithEvents rtxtCompareFilename1 As RichTextBox
    Friend WithEvents rtxtCompareFilename2 As RichTextBox
    Friend WithEvents btnCleanse As Button
End Class
