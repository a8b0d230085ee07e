<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeparateBuses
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
        Me.btnSelectInputFile = New System.Windows.Forms.Button()
        Me.lblInputFile = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSeparate = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(179, 182)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Input File"
        '
        'btnSelectInputFile
        '
        Me.btnSelectInputFile.Location = New System.Drawing.Point(601, 180)
        Me.btnSelectInputFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectInputFile.Name = "btnSelectInputFile"
        Me.btnSelectInputFile.Size = New System.Drawing.Size(21, 19)
        Me.btnSelectInputFile.TabIndex = 9
        Me.btnSelectInputFile.Text = "..."
        Me.btnSelectInputFile.UseVisualStyleBackColor = True
        '
        'lblInputFile
        '
        Me.lblInputFile.AutoSize = True
        Me.lblInputFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInputFile.Location = New System.Drawing.Point(234, 182)
        Me.lblInputFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInputFile.MaximumSize = New System.Drawing.Size(360, 15)
        Me.lblInputFile.MinimumSize = New System.Drawing.Size(360, 15)
        Me.lblInputFile.Name = "lblInputFile"
        Me.lblInputFile.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblInputFile.Size = New System.Drawing.Size(360, 15)
        Me.lblInputFile.TabIndex = 8
        Me.lblInputFile.Text = "Select File"
        Me.lblInputFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(246, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(322, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Output Log Files will have the suffix Bus x.TXT"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(188, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(463, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Use this to create separate files for each bus in a log file"
        '
        'btnSeparate
        '
        Me.btnSeparate.Enabled = False
        Me.btnSeparate.Location = New System.Drawing.Point(547, 231)
        Me.btnSeparate.Name = "btnSeparate"
        Me.btnSeparate.Size = New System.Drawing.Size(75, 23)
        Me.btnSeparate.TabIndex = 15
        Me.btnSeparate.Text = "Separate"
        Me.btnSeparate.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(289, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Maximum of 4 buses, 0 through 3"
        '
        'frmSeparateBuses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnSeparate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelectInputFile)
        Me.Controls.Add(Me.lblInputFile)
        Me.Name = "frmSeparateBuses"
        Me.Text = "Log - Separate Buses"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents btnSelectInputFile As Button
    Friend WithEvents lblInputFile As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnSeparate As Button
    Friend WithEvents Label4 As Label
End Class
