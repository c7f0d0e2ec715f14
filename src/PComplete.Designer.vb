<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PComplete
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
        Me.Butview = New VistaButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lbcomplete = New System.Windows.Forms.Label
        Me.CBStartCenter = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Butview
        '
        Me.Butview.BackColor = System.Drawing.SystemColors.Control
        Me.Butview.Location = New System.Drawing.Point(402, 6)
        Me.Butview.Name = "Butview"
        Me.Butview.Size = New System.Drawing.Size(85, 23)
        Me.Butview.TabIndex = 13
        Me.Butview.Text = "View details"
        Me.Butview.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(385, 26)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "You may launch utilities by selecting installed shortcuts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hope you like this " & _
            "program , and please don't hesitate to send me any comments"
        '
        'Lbcomplete
        '
        Me.Lbcomplete.AutoSize = True
        Me.Lbcomplete.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Lbcomplete.Location = New System.Drawing.Point(12, 9)
        Me.Lbcomplete.Name = "Lbcomplete"
        Me.Lbcomplete.Size = New System.Drawing.Size(173, 18)
        Me.Lbcomplete.TabIndex = 10
        Me.Lbcomplete.Text = "Setup is completed"
        '
        'CBStartCenter
        '
        Me.CBStartCenter.AutoSize = True
        Me.CBStartCenter.Location = New System.Drawing.Point(22, 106)
        Me.CBStartCenter.Name = "CBStartCenter"
        Me.CBStartCenter.Size = New System.Drawing.Size(118, 17)
        Me.CBStartCenter.TabIndex = 15
        Me.CBStartCenter.Text = "Launch StartCenter"
        Me.CBStartCenter.UseVisualStyleBackColor = True
        '
        'PComplete
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CBStartCenter)
        Me.Controls.Add(Me.Butview)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Lbcomplete)
        Me.Name = "PComplete"
        Me.Size = New System.Drawing.Size(490, 320)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Butview As VistaButton
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Lbcomplete As System.Windows.Forms.Label
    Private WithEvents CBStartCenter As System.Windows.Forms.CheckBox
End Class
