<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConvertFL2SpecialAndCleanse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSelectInputFile = New System.Windows.Forms.Button()
        Me.lblInputFile = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(102, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(572, 20)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "converted into unique extended  IDs and delete IDs that never change"
        '
        'btnConvert
        '
        Me.btnConvert.Enabled = False
        Me.btnConvert.Location = New System.Drawing.Point(520, 213)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(75, 23)
        Me.btnConvert.TabIndex = 30
        Me.btnConvert.Text = "Convert"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(195, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(387, 16)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Output Log Files will have the suffix FL2 Opitimized.TXT"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(161, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(465, 20)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Use this to create a new log file with any FL2 Special IDs"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(152, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Input File"
        '
        'btnSelectInputFile
        '
        Me.btnSelectInputFile.Location = New System.Drawing.Point(574, 162)
        Me.btnSelectInputFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectInputFile.Name = "btnSelectInputFile"
        Me.btnSelectInputFile.Size = New System.Drawing.Size(21, 19)
        Me.btnSelectInputFile.TabIndex = 26
        Me.btnSelectInputFile.Text = "..."
        Me.btnSelectInputFile.UseVisualStyleBackColor = True
        '
        'lblInputFile
        '
        Me.lblInputFile.AutoSize = True
        Me.lblInputFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInputFile.Location = New System.Drawing.Point(207, 164)
        Me.lblInputFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInputFile.MaximumSize = New System.Drawing.Size(360, 15)
        Me.lblInputFile.MinimumSize = New System.Drawing.Size(360, 15)
        Me.lblInputFile.Name = "lblInputFile"
        Me.lblInputFile.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblInputFile.Size = New System.Drawing.Size(360, 15)
        Me.lblInputFile.TabIndex = 25
        Me.lblInputFile.Text = "Select File"
        Me.lblInputFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmConvertFL2SpecialAndCleanse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelectInputFile)
        Me.Controls.Add(Me.lblInputFile)
        Me.Name = "frmConvertFL2SpecialAndCleanse"
        Me.Text = "Convert FL2 Special IDs to Extended IDs And Cleanse"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label5 As Label
    Friend WithEvents btnConvert As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnSelectInputFile As Button
    Friend WithEvents lblInputFile As Label
End Class
