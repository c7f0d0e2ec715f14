<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PWelcome
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PWelcome))
        Me.TBinfo = New System.Windows.Forms.TextBox
        Me.Lbwelcome = New System.Windows.Forms.Label
        Me.Lb1 = New System.Windows.Forms.Label
        Me.LLb = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBinfo
        '
        Me.TBinfo.BackColor = System.Drawing.SystemColors.Window
        Me.TBinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBinfo.Location = New System.Drawing.Point(0, 0)
        Me.TBinfo.Multiline = True
        Me.TBinfo.Name = "TBinfo"
        Me.TBinfo.ReadOnly = True
        Me.TBinfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TBinfo.Size = New System.Drawing.Size(450, 170)
        Me.TBinfo.TabIndex = 14
        Me.TBinfo.Text = resources.GetString("TBinfo.Text")
        '
        'Lbwelcome
        '
        Me.Lbwelcome.AutoSize = True
        Me.Lbwelcome.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbwelcome.Location = New System.Drawing.Point(12, 9)
        Me.Lbwelcome.Name = "Lbwelcome"
        Me.Lbwelcome.Size = New System.Drawing.Size(341, 18)
        Me.Lbwelcome.TabIndex = 11
        Me.Lbwelcome.Text = "Welcome to the RegToy Setup Wizard"
        '
        'Lb1
        '
        Me.Lb1.AutoSize = True
        Me.Lb1.Location = New System.Drawing.Point(12, 53)
        Me.Lb1.Name = "Lb1"
        Me.Lb1.Size = New System.Drawing.Size(233, 26)
        Me.Lb1.TabIndex = 12
        Me.Lb1.Text = "Thank you for downloading RegToy" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This Setup will install RegToy" & _
            " on your computer."
        '
        'LLb
        '
        Me.LLb.AutoSize = True
        Me.LLb.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLb.Location = New System.Drawing.Point(12, 96)
        Me.LLb.Name = "LLb"
        Me.LLb.Size = New System.Drawing.Size(235, 26)
        Me.LLb.TabIndex = 15
        Me.LLb.TabStop = True
        Me.LLb.Text = "Current version is created on : {0}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click here to download latest version at my " & _
            "page"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.TBinfo)
        Me.Panel1.Location = New System.Drawing.Point(15, 147)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(450, 170)
        Me.Panel1.TabIndex = 16
        '
        'PWelcome
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LLb)
        Me.Controls.Add(Me.Lbwelcome)
        Me.Controls.Add(Me.Lb1)
        Me.Name = "PWelcome"
        Me.Size = New System.Drawing.Size(490, 320)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TBinfo As System.Windows.Forms.TextBox
    Private WithEvents Lbwelcome As System.Windows.Forms.Label
    Private WithEvents Lb1 As System.Windows.Forms.Label
    Private WithEvents LLb As System.Windows.Forms.LinkLabel
    Private WithEvents Panel1 As System.Windows.Forms.Panel

End Class
