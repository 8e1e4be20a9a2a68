<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Bandage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Bandage))
        Me.Label1 = New System.Windows.Forms.Label
        Me.StartFile = New System.Windows.Forms.TextBox
        Me.Input = New System.Windows.Forms.Button
        Me.Destination = New System.Windows.Forms.Button
        Me.OutputFile = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Submit = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Where does it hurt?"
        '
        'StartFile
        '
        Me.StartFile.AllowDrop = True
        Me.StartFile.Enabled = False
        Me.StartFile.Location = New System.Drawing.Point(15, 25)
        Me.StartFile.Name = "StartFile"
        Me.StartFile.Size = New System.Drawing.Size(256, 20)
        Me.StartFile.TabIndex = 1
        '
        'Input
        '
        Me.Input.Location = New System.Drawing.Point(277, 23)
        Me.Input.Name = "Input"
        Me.Input.Size = New System.Drawing.Size(75, 23)
        Me.Input.TabIndex = 2
        Me.Input.Text = "Browse..."
        Me.Input.UseVisualStyleBackColor = True
        '
        'Destination
        '
        Me.Destination.Location = New System.Drawing.Point(277, 81)
        Me.Destination.Name = "Destination"
        Me.Destination.Size = New System.Drawing.Size(75, 23)
        Me.Destination.TabIndex = 4
        Me.Destination.Text = "Change..."
        Me.Destination.UseVisualStyleBackColor = True
        '
        'OutputFile
        '
        Me.OutputFile.Enabled = False
        Me.OutputFile.Location = New System.Drawing.Point(15, 83)
        Me.OutputFile.Name = "OutputFile"
        Me.OutputFile.Size = New System.Drawing.Size(256, 20)
        Me.OutputFile.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Destination:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Currently Bandaging:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(33, 134)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "No operatoin in progress..."
        '
        'Submit
        '
        Me.Submit.Enabled = False
        Me.Submit.Location = New System.Drawing.Point(142, 175)
        Me.Submit.Name = "Submit"
        Me.Submit.Size = New System.Drawing.Size(75, 40)
        Me.Submit.TabIndex = 8
        Me.Submit.Text = "Stat!"
        Me.Submit.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Bandage
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 227)
        Me.Controls.Add(Me.Submit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Destination)
        Me.Controls.Add(Me.OutputFile)
        Me.Controls.Add(Me.Input)
        Me.Controls.Add(Me.StartFile)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Bandage"
        Me.Text = "Bandage Betty"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StartFile As System.Windows.Forms.TextBox
    Friend WithEvents Input As System.Windows.Forms.Button
    Friend WithEvents Destination As System.Windows.Forms.Button
    Friend WithEvents OutputFile As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Submit As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
