<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Changelog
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
        Me.TextBoxChangelog = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TextBoxChangelog
        '
        Me.TextBoxChangelog.BackColor = System.Drawing.Color.White
        Me.TextBoxChangelog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxChangelog.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.TextBoxChangelog.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxChangelog.Multiline = True
        Me.TextBoxChangelog.Name = "TextBoxChangelog"
        Me.TextBoxChangelog.ReadOnly = True
        Me.TextBoxChangelog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxChangelog.Size = New System.Drawing.Size(584, 361)
        Me.TextBoxChangelog.TabIndex = 0
        '
        'Changelog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.TextBoxChangelog)
        Me.MinimizeBox = False
        Me.Name = "Changelog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Changelog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxChangelog As System.Windows.Forms.TextBox

End Class
