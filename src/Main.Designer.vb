<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.Butback = New RegToySetup.VistaButton()
        Me.Butcancel = New RegToySetup.VistaButton()
        Me.Butnext = New RegToySetup.VistaButton()
        Me.SuspendLayout()
        '
        'Butback
        '
        Me.Butback.BackColor = System.Drawing.SystemColors.Control
        Me.Butback.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butback.Location = New System.Drawing.Point(251, 366)
        Me.Butback.Name = "Butback"
        Me.Butback.Size = New System.Drawing.Size(75, 23)
        Me.Butback.TabIndex = 11
        Me.Butback.Text = "<  Back"
        Me.Butback.UseVisualStyleBackColor = False
        Me.Butback.Visible = False
        '
        'Butcancel
        '
        Me.Butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.Butcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Butcancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butcancel.Location = New System.Drawing.Point(413, 366)
        Me.Butcancel.Name = "Butcancel"
        Me.Butcancel.Size = New System.Drawing.Size(75, 23)
        Me.Butcancel.TabIndex = 1
        Me.Butcancel.Text = "Cancel"
        Me.Butcancel.UseVisualStyleBackColor = False
        '
        'Butnext
        '
        Me.Butnext.BackColor = System.Drawing.SystemColors.Control
        Me.Butnext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butnext.Location = New System.Drawing.Point(332, 366)
        Me.Butnext.Name = "Butnext"
        Me.Butnext.Size = New System.Drawing.Size(75, 23)
        Me.Butnext.TabIndex = 0
        Me.Butnext.Text = "Next  >"
        Me.Butnext.UseVisualStyleBackColor = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.SetupBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(500, 400)
        Me.Controls.Add(Me.Butback)
        Me.Controls.Add(Me.Butcancel)
        Me.Controls.Add(Me.Butnext)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.Text = "RegToy Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Butnext As VistaButton
    Friend WithEvents Butcancel As VistaButton
    Friend WithEvents Butback As VistaButton
End Class
