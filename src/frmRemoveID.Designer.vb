<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoveID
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
        Me.btnSelectInputFile = New System.Windows.Forms.Button()
        Me.lblInputFile = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtD0 = New System.Windows.Forms.TextBox()
        Me.txtD1 = New System.Windows.Forms.TextBox()
        Me.txtD2 = New System.Windows.Forms.TextBox()
        Me.txtD3 = New System.Windows.Forms.TextBox()
        Me.txtD4 = New System.Windows.Forms.TextBox()
        Me.txtD5 = New System.Windows.Forms.TextBox()
        Me.txtD6 = New System.Windows.Forms.TextBox()
        Me.txtD7 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSelectInputFile
        '
        Me.btnSelectInputFile.Location = New System.Drawing.Point(570, 151)
        Me.btnSelectInputFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectInputFile.Name = "btnSelectInputFile"
        Me.btnSelectInputFile.Size = New System.Drawing.Size(21, 19)
        Me.btnSelectInputFile.TabIndex = 3
        Me.btnSelectInputFile.Text = "..."
        Me.btnSelectInputFile.UseVisualStyleBackColor = True
        '
        'lblInputFile
        '
        Me.lblInputFile.AutoSize = True
        Me.lblInputFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInputFile.Location = New System.Drawing.Point(203, 153)
        Me.lblInputFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInputFile.MaximumSize = New System.Drawing.Size(360, 15)
        Me.lblInputFile.MinimumSize = New System.Drawing.Size(360, 15)
        Me.lblInputFile.Name = "lblInputFile"
        Me.lblInputFile.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblInputFile.Size = New System.Drawing.Size(360, 15)
        Me.lblInputFile.TabIndex = 2
        Me.lblInputFile.Text = "Select File"
        Me.lblInputFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(148, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Input File"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(154, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(432, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Use this to remove all entries for an ID from a log file"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(184, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(393, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Output Log File will have the suffix with xxx removed.TXT"
        '
        'btnConvert
        '
        Me.btnConvert.Enabled = False
        Me.btnConvert.Location = New System.Drawing.Point(516, 242)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(75, 23)
        Me.btnConvert.TabIndex = 11
        Me.btnConvert.Text = "Remove"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(196, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(373, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Also a new file will be created with suffix xxx only.TXT"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(232, 199)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(39, 20)
        Me.txtID.TabIndex = 13
        '
        'txtD0
        '
        Me.txtD0.Location = New System.Drawing.Point(277, 199)
        Me.txtD0.Name = "txtD0"
        Me.txtD0.Size = New System.Drawing.Size(29, 20)
        Me.txtD0.TabIndex = 14
        Me.txtD0.Text = "??"
        Me.txtD0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD1
        '
        Me.txtD1.Location = New System.Drawing.Point(308, 199)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.Size = New System.Drawing.Size(29, 20)
        Me.txtD1.TabIndex = 15
        Me.txtD1.Text = "??"
        Me.txtD1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD2
        '
        Me.txtD2.Location = New System.Drawing.Point(339, 199)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(29, 20)
        Me.txtD2.TabIndex = 16
        Me.txtD2.Text = "??"
        Me.txtD2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD3
        '
        Me.txtD3.Location = New System.Drawing.Point(370, 199)
        Me.txtD3.Name = "txtD3"
        Me.txtD3.Size = New System.Drawing.Size(29, 20)
        Me.txtD3.TabIndex = 17
        Me.txtD3.Text = "??"
        Me.txtD3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD4
        '
        Me.txtD4.Location = New System.Drawing.Point(401, 199)
        Me.txtD4.Name = "txtD4"
        Me.txtD4.Size = New System.Drawing.Size(29, 20)
        Me.txtD4.TabIndex = 18
        Me.txtD4.Text = "??"
        Me.txtD4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD5
        '
        Me.txtD5.Location = New System.Drawing.Point(432, 199)
        Me.txtD5.Name = "txtD5"
        Me.txtD5.Size = New System.Drawing.Size(29, 20)
        Me.txtD5.TabIndex = 19
        Me.txtD5.Text = "??"
        Me.txtD5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD6
        '
        Me.txtD6.Location = New System.Drawing.Point(463, 199)
        Me.txtD6.Name = "txtD6"
        Me.txtD6.Size = New System.Drawing.Size(29, 20)
        Me.txtD6.TabIndex = 20
        Me.txtD6.Text = "??"
        Me.txtD6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtD7
        '
        Me.txtD7.Location = New System.Drawing.Point(494, 199)
        Me.txtD7.Name = "txtD7"
        Me.txtD7.Size = New System.Drawing.Size(29, 20)
        Me.txtD7.TabIndex = 21
        Me.txtD7.Text = "??"
        Me.txtD7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(238, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "ID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(281, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "D0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(312, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "D1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(343, 183)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "D2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(374, 183)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "D3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(405, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(21, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "D4"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(436, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "D5"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(467, 183)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "D6"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(498, 183)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(21, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "D7"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(179, 202)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Remove"
        '
        'frmRemoveID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 290)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtD7)
        Me.Controls.Add(Me.txtD6)
        Me.Controls.Add(Me.txtD5)
        Me.Controls.Add(Me.txtD4)
        Me.Controls.Add(Me.txtD3)
        Me.Controls.Add(Me.txtD2)
        Me.Controls.Add(Me.txtD1)
        Me.Controls.Add(Me.txtD0)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelectInputFile)
        Me.Controls.Add(Me.lblInputFile)
        Me.Name = "frmRemoveID"
        Me.Text = "Log - Remove ID"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSelectInputFile As Button
    Friend WithEvents lblInputFile As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnConvert As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents txtID As TextBox
    Friend WithEvents txtD0 As TextBox
    Friend WithEvents txtD1 As TextBox
    Friend WithEvents txtD2 As TextBox
    Friend WithEvents txtD3 As TextBox
    Friend WithEvents txtD4 As TextBox
    Friend WithEvents txtD5 As TextBox
    Friend WithEvents txtD6 As TextBox
    Friend WithEvents txtD7 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
End Class
