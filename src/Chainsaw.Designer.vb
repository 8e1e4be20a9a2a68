<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Chainsaw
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Chainsaw))
        Me.ChooseInputFile = New System.Windows.Forms.Button()
        Me.InputFile = New System.Windows.Forms.TextBox()
        Me.ChangeDestination = New System.Windows.Forms.Button()
        Me.OutputFolder = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Custom = New System.Windows.Forms.RadioButton()
        Me.CD = New System.Windows.Forms.RadioButton()
        Me.DVD = New System.Windows.Forms.RadioButton()
        Me.EmailAttachment = New System.Windows.Forms.RadioButton()
        Me.FloppyDisk = New System.Windows.Forms.RadioButton()
        Me.CustomMB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Start = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'ChooseInputFile
        '
        Me.ChooseInputFile.Location = New System.Drawing.Point(274, 23)
        Me.ChooseInputFile.Name = "ChooseInputFile"
        Me.ChooseInputFile.Size = New System.Drawing.Size(75, 23)
        Me.ChooseInputFile.TabIndex = 4
        Me.ChooseInputFile.Text = "Browse..."
        Me.ChooseInputFile.UseVisualStyleBackColor = True
        '
        'InputFile
        '
        Me.InputFile.AllowDrop = True
        Me.InputFile.Enabled = False
        Me.InputFile.Location = New System.Drawing.Point(12, 25)
        Me.InputFile.Name = "InputFile"
        Me.InputFile.Size = New System.Drawing.Size(256, 20)
        Me.InputFile.TabIndex = 3
        '
        'ChangeDestination
        '
        Me.ChangeDestination.Location = New System.Drawing.Point(274, 83)
        Me.ChangeDestination.Name = "ChangeDestination"
        Me.ChangeDestination.Size = New System.Drawing.Size(75, 23)
        Me.ChangeDestination.TabIndex = 6
        Me.ChangeDestination.Text = "Change..."
        Me.ChangeDestination.UseVisualStyleBackColor = True
        '
        'OutputFolder
        '
        Me.OutputFolder.Location = New System.Drawing.Point(12, 85)
        Me.OutputFolder.Name = "OutputFolder"
        Me.OutputFolder.Size = New System.Drawing.Size(256, 20)
        Me.OutputFolder.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "File to dice, slice, and chop:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Hide the evidence here:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 262)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(337, 23)
        Me.ProgressBar1.TabIndex = 9
        '
        'Custom
        '
        Me.Custom.AutoSize = True
        Me.Custom.Checked = True
        Me.Custom.Location = New System.Drawing.Point(12, 137)
        Me.Custom.Name = "Custom"
        Me.Custom.Size = New System.Drawing.Size(14, 13)
        Me.Custom.TabIndex = 10
        Me.Custom.TabStop = True
        Me.Custom.UseVisualStyleBackColor = True
        '
        'CD
        '
        Me.CD.AutoSize = True
        Me.CD.Location = New System.Drawing.Point(12, 202)
        Me.CD.Name = "CD"
        Me.CD.Size = New System.Drawing.Size(40, 17)
        Me.CD.TabIndex = 11
        Me.CD.TabStop = True
        Me.CD.Text = "CD"
        Me.CD.UseVisualStyleBackColor = True
        '
        'DVD
        '
        Me.DVD.AutoSize = True
        Me.DVD.Location = New System.Drawing.Point(12, 225)
        Me.DVD.Name = "DVD"
        Me.DVD.Size = New System.Drawing.Size(48, 17)
        Me.DVD.TabIndex = 12
        Me.DVD.TabStop = True
        Me.DVD.Text = "DVD"
        Me.DVD.UseVisualStyleBackColor = True
        '
        'EmailAttachment
        '
        Me.EmailAttachment.AutoSize = True
        Me.EmailAttachment.Location = New System.Drawing.Point(12, 179)
        Me.EmailAttachment.Name = "EmailAttachment"
        Me.EmailAttachment.Size = New System.Drawing.Size(107, 17)
        Me.EmailAttachment.TabIndex = 13
        Me.EmailAttachment.TabStop = True
        Me.EmailAttachment.Text = "Email Attachment"
        Me.EmailAttachment.UseVisualStyleBackColor = True
        '
        'FloppyDisk
        '
        Me.FloppyDisk.AutoSize = True
        Me.FloppyDisk.Location = New System.Drawing.Point(12, 156)
        Me.FloppyDisk.Name = "FloppyDisk"
        Me.FloppyDisk.Size = New System.Drawing.Size(80, 17)
        Me.FloppyDisk.TabIndex = 14
        Me.FloppyDisk.TabStop = True
        Me.FloppyDisk.Text = "Floppy Disk"
        Me.FloppyDisk.UseVisualStyleBackColor = True
        '
        'CustomMB
        '
        Me.CustomMB.Location = New System.Drawing.Point(32, 134)
        Me.CustomMB.Name = "CustomMB"
        Me.CustomMB.Size = New System.Drawing.Size(55, 20)
        Me.CustomMB.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(93, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "MB"
        '
        'Start
        '
        Me.Start.Enabled = False
        Me.Start.Location = New System.Drawing.Point(274, 212)
        Me.Start.Name = "Start"
        Me.Start.Size = New System.Drawing.Size(75, 43)
        Me.Start.TabIndex = 17
        Me.Start.Text = "Get Choppin'"
        Me.Start.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Chainsaw
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 297)
        Me.Controls.Add(Me.Start)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CustomMB)
        Me.Controls.Add(Me.FloppyDisk)
        Me.Controls.Add(Me.EmailAttachment)
        Me.Controls.Add(Me.DVD)
        Me.Controls.Add(Me.CD)
        Me.Controls.Add(Me.Custom)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChangeDestination)
        Me.Controls.Add(Me.OutputFolder)
        Me.Controls.Add(Me.ChooseInputFile)
        Me.Controls.Add(Me.InputFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Chainsaw"
        Me.Text = "Chainsaw Freddy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChooseInputFile As System.Windows.Forms.Button
    Friend WithEvents InputFile As System.Windows.Forms.TextBox
    Friend WithEvents ChangeDestination As System.Windows.Forms.Button
    Friend WithEvents OutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents CD As System.Windows.Forms.RadioButton
    Friend WithEvents DVD As System.Windows.Forms.RadioButton
    Friend WithEvents EmailAttachment As System.Windows.Forms.RadioButton
    Friend WithEvents FloppyDisk As System.Windows.Forms.RadioButton
    Friend WithEvents CustomMB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Start As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
