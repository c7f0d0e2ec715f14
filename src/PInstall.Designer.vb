<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PInstall
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lbinstall = New System.Windows.Forms.Label
        Me.Lbstep = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Lbinstall
        '
        Me.Lbinstall.AutoSize = True
        Me.Lbinstall.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Lbinstall.Location = New System.Drawing.Point(12, 9)
        Me.Lbinstall.Name = "Lbinstall"
        Me.Lbinstall.Size = New System.Drawing.Size(156, 18)
        Me.Lbinstall.TabIndex = 0
        Me.Lbinstall.Text = "Installing RegToy"
        '
        'Lbstep
        '
        Me.Lbstep.AutoSize = True
        Me.Lbstep.Location = New System.Drawing.Point(15, 60)
        Me.Lbstep.Name = "Lbstep"
        Me.Lbstep.Size = New System.Drawing.Size(0, 13)
        Me.Lbstep.TabIndex = 1
        '
        'PInstall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Lbstep)
        Me.Controls.Add(Me.Lbinstall)
        Me.Name = "PInstall"
        Me.Size = New System.Drawing.Size(490, 320)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Lbinstall As System.Windows.Forms.Label
    Private WithEvents Lbstep As System.Windows.Forms.Label
End Class
