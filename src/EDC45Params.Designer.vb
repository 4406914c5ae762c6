<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EDC45Params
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EDC45Params))
        Me.cbSection = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbWebRef = New System.Windows.Forms.TextBox()
        Me.tbUpdMin = New System.Windows.Forms.TextBox()
        Me.tbFileName = New System.Windows.Forms.TextBox()
        Me.tbTextFileName = New System.Windows.Forms.TextBox()
        Me.tbMinSize = New System.Windows.Forms.TextBox()
        Me.cbOnceDaily = New System.Windows.Forms.CheckBox()
        Me.cbAddFname = New System.Windows.Forms.CheckBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbPNode = New System.Windows.Forms.TextBox()
        Me.tbSubKey = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cbSection
        '
        Me.cbSection.FormattingEnabled = True
        Me.cbSection.Items.AddRange(New Object() {"Day Ahead", "Real Time", "Temp Heat"})
        Me.cbSection.Location = New System.Drawing.Point(61, 10)
        Me.cbSection.Name = "cbSection"
        Me.cbSection.Size = New System.Drawing.Size(142, 21)
        Me.cbSection.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Web Reference"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Update Minutes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Once Daily"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Generate File Prefix"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "File/Suffix Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Text File Name"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(27, 213)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Minimum File Size"
        '
        'tbWebRef
        '
        Me.tbWebRef.Location = New System.Drawing.Point(135, 42)
        Me.tbWebRef.Name = "tbWebRef"
        Me.tbWebRef.Size = New System.Drawing.Size(524, 20)
        Me.tbWebRef.TabIndex = 8
        '
        'tbUpdMin
        '
        Me.tbUpdMin.Location = New System.Drawing.Point(135, 72)
        Me.tbUpdMin.Name = "tbUpdMin"
        Me.tbUpdMin.Size = New System.Drawing.Size(53, 20)
        Me.tbUpdMin.TabIndex = 9
        '
        'tbFileName
        '
        Me.tbFileName.Location = New System.Drawing.Point(135, 150)
        Me.tbFileName.Name = "tbFileName"
        Me.tbFileName.Size = New System.Drawing.Size(128, 20)
        Me.tbFileName.TabIndex = 12
        '
        'tbTextFileName
        '
        Me.tbTextFileName.Location = New System.Drawing.Point(135, 180)
        Me.tbTextFileName.Name = "tbTextFileName"
        Me.tbTextFileName.Size = New System.Drawing.Size(128, 20)
        Me.tbTextFileName.TabIndex = 13
        '
        'tbMinSize
        '
        Me.tbMinSize.Location = New System.Drawing.Point(135, 210)
        Me.tbMinSize.Name = "tbMinSize"
        Me.tbMinSize.Size = New System.Drawing.Size(81, 20)
        Me.tbMinSize.TabIndex = 14
        '
        'cbOnceDaily
        '
        Me.cbOnceDaily.AutoSize = True
        Me.cbOnceDaily.Location = New System.Drawing.Point(135, 102)
        Me.cbOnceDaily.Name = "cbOnceDaily"
        Me.cbOnceDaily.Size = New System.Drawing.Size(15, 14)
        Me.cbOnceDaily.TabIndex = 10
        Me.cbOnceDaily.UseVisualStyleBackColor = True
        '
        'cbAddFname
        '
        Me.cbAddFname.AutoSize = True
        Me.cbAddFname.Location = New System.Drawing.Point(135, 126)
        Me.cbAddFname.Name = "cbAddFname"
        Me.cbAddFname.Size = New System.Drawing.Size(15, 14)
        Me.cbAddFname.TabIndex = 11
        Me.cbAddFname.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(442, 237)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(108, 21)
        Me.btnUpdate.TabIndex = 17
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(569, 237)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 21)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Section"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(318, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Pricing Node ID"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(318, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Subscription Key"
        '
        'tbPNode
        '
        Me.tbPNode.Location = New System.Drawing.Point(422, 72)
        Me.tbPNode.Name = "tbPNode"
        Me.tbPNode.Size = New System.Drawing.Size(103, 20)
        Me.tbPNode.TabIndex = 15
        '
        'tbSubKey
        '
        Me.tbSubKey.Location = New System.Drawing.Point(422, 96)
        Me.tbSubKey.Name = "tbSubKey"
        Me.tbSubKey.Size = New System.Drawing.Size(237, 20)
        Me.tbSubKey.TabIndex = 16
        '
        'EDC4Params
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(671, 267)
        Me.Controls.Add(Me.tbSubKey)
        Me.Controls.Add(Me.tbPNode)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.cbAddFname)
        Me.Controls.Add(Me.cbOnceDaily)
        Me.Controls.Add(Me.tbMinSize)
        Me.Controls.Add(Me.tbTextFileName)
        Me.Controls.Add(Me.tbFileName)
        Me.Controls.Add(Me.tbUpdMin)
        Me.Controls.Add(Me.tbWebRef)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbSection)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EDC4Params"
        Me.Text = "Update Section Parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbSection As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbWebRef As System.Windows.Forms.TextBox
    Friend WithEvents tbUpdMin As System.Windows.Forms.TextBox
    Friend WithEvents tbFileName As System.Windows.Forms.TextBox
    Friend WithEvents tbTextFileName As System.Windows.Forms.TextBox
    Friend WithEvents tbMinSize As System.Windows.Forms.TextBox
    Friend WithEvents cbOnceDaily As System.Windows.Forms.CheckBox
    Friend WithEvents cbAddFname As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbPNode As System.Windows.Forms.TextBox
    Friend WithEvents tbSubKey As System.Windows.Forms.TextBox
End Class
