<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class messageerror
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
        Me.lblerror = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblerror
        '
        Me.lblerror.Location = New System.Drawing.Point(12, 15)
        Me.lblerror.Name = "lblerror"
        Me.lblerror.Size = New System.Drawing.Size(300, 40)
        Me.lblerror.TabIndex = 0
        Me.lblerror.Text = "There was a problem creating a Restore Point. Check your settings and try again"
        '
        'messageerror
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 70)
        Me.Controls.Add(Me.lblerror)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "messageerror"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblerror As System.Windows.Forms.Label

End Class
