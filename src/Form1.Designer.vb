<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.OpenChainsaw = New System.Windows.Forms.Button()
        Me.OpenBandage = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OpenChainsaw
        '
        Me.OpenChainsaw.Location = New System.Drawing.Point(12, 12)
        Me.OpenChainsaw.Name = "OpenChainsaw"
        Me.OpenChainsaw.Size = New System.Drawing.Size(120, 40)
        Me.OpenChainsaw.TabIndex = 0
        Me.OpenChainsaw.Text = "Chainsaw Freddy"
        Me.OpenChainsaw.UseVisualStyleBackColor = True
        '
        'OpenBandage
        '
        Me.OpenBandage.Location = New System.Drawing.Point(138, 12)
        Me.OpenBandage.Name = "OpenBandage"
        Me.OpenBandage.Size = New System.Drawing.Size(120, 40)
        Me.OpenBandage.TabIndex = 1
        Me.OpenBandage.Text = "Bandage Betty"
        Me.OpenBandage.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(270, 64)
        Me.Controls.Add(Me.OpenBandage)
        Me.Controls.Add(Me.OpenChainsaw)
        Me.Name = "Form1"
        Me.Text = "Freddy and Betty"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenChainsaw As System.Windows.Forms.Button
    Friend WithEvents OpenBandage As System.Windows.Forms.Button
End Class
