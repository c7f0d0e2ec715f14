<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class POptions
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
        Me.GB = New System.Windows.Forms.GroupBox
        Me.Lblang4 = New System.Windows.Forms.LinkLabel
        Me.Lblang3 = New System.Windows.Forms.LinkLabel
        Me.Lblang1 = New System.Windows.Forms.Label
        Me.CBdelst = New System.Windows.Forms.CheckBox
        Me.CbB = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.CBEnableCM = New System.Windows.Forms.CheckBox
        Me.GB.SuspendLayout()
        Me.SuspendLayout()
        '
        'GB
        '
        Me.GB.Controls.Add(Me.Lblang4)
        Me.GB.Controls.Add(Me.Lblang3)
        Me.GB.Controls.Add(Me.Lblang1)
        Me.GB.Location = New System.Drawing.Point(15, 76)
        Me.GB.Name = "GB"
        Me.GB.Size = New System.Drawing.Size(452, 80)
        Me.GB.TabIndex = 45
        Me.GB.TabStop = False
        '
        'Lblang4
        '
        Me.Lblang4.AutoSize = True
        Me.Lblang4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.Lblang4.Location = New System.Drawing.Point(8, 58)
        Me.Lblang4.Name = "Lblang4"
        Me.Lblang4.Size = New System.Drawing.Size(32, 13)
        Me.Lblang4.TabIndex = 37
        Me.Lblang4.TabStop = True
        Me.Lblang4.Text = "Email"
        '
        'Lblang3
        '
        Me.Lblang3.AutoSize = True
        Me.Lblang3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.Lblang3.Location = New System.Drawing.Point(6, 37)
        Me.Lblang3.Name = "Lblang3"
        Me.Lblang3.Size = New System.Drawing.Size(55, 13)
        Me.Lblang3.TabIndex = 36
        Me.Lblang3.TabStop = True
        Me.Lblang3.Text = "WebPage"
        '
        'Lblang1
        '
        Me.Lblang1.AutoSize = True
        Me.Lblang1.Location = New System.Drawing.Point(6, 16)
        Me.Lblang1.Name = "Lblang1"
        Me.Lblang1.Size = New System.Drawing.Size(71, 13)
        Me.Lblang1.TabIndex = 32
        Me.Lblang1.Text = "Translated by"
        '
        'CBdelst
        '
        Me.CBdelst.AutoSize = True
        Me.CBdelst.Location = New System.Drawing.Point(25, 254)
        Me.CBdelst.Name = "CBdelst"
        Me.CBdelst.Size = New System.Drawing.Size(247, 30)
        Me.CBdelst.TabIndex = 44
        Me.CBdelst.Text = "Delete previous version's custom setting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Choose this if you are going to reinsta" & _
            "ll RegToy"
        Me.CBdelst.UseVisualStyleBackColor = True
        '
        'CbB
        '
        Me.CbB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbB.FormattingEnabled = True
        Me.CbB.Items.AddRange(New Object() {"Việt Nam"})
        Me.CbB.Location = New System.Drawing.Point(87, 49)
        Me.CbB.Name = "CbB"
        Me.CbB.Size = New System.Drawing.Size(121, 21)
        Me.CbB.TabIndex = 43
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Language"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(396, 18)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Select some settings before you run RegToy"
        '
        'CBEnableCM
        '
        Me.CBEnableCM.AutoSize = True
        Me.CBEnableCM.Checked = True
        Me.CBEnableCM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBEnableCM.Location = New System.Drawing.Point(25, 214)
        Me.CBEnableCM.Name = "CBEnableCM"
        Me.CBEnableCM.Size = New System.Drawing.Size(203, 17)
        Me.CBEnableCM.TabIndex = 46
        Me.CBEnableCM.Text = "Enable Shell Context Menu Extension"
        Me.CBEnableCM.UseVisualStyleBackColor = True
        '
        'POptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CBEnableCM)
        Me.Controls.Add(Me.GB)
        Me.Controls.Add(Me.CBdelst)
        Me.Controls.Add(Me.CbB)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Name = "POptions"
        Me.Size = New System.Drawing.Size(490, 320)
        Me.GB.ResumeLayout(False)
        Me.GB.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents CBEnableCM As System.Windows.Forms.CheckBox
    Private WithEvents GB As System.Windows.Forms.GroupBox
    Private WithEvents Lblang4 As System.Windows.Forms.LinkLabel
    Private WithEvents Lblang3 As System.Windows.Forms.LinkLabel
    Private WithEvents Lblang1 As System.Windows.Forms.Label
    Private WithEvents CBdelst As System.Windows.Forms.CheckBox
    Private WithEvents CbB As System.Windows.Forms.ComboBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label

End Class
