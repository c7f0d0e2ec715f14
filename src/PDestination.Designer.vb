<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDestination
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
        Me.CBdi = New System.Windows.Forms.CheckBox
        Me.CBsm = New System.Windows.Forms.CheckBox
        Me.Lbsc = New System.Windows.Forms.Label
        Me.Lbuser = New System.Windows.Forms.Label
        Me.RBuser = New System.Windows.Forms.RadioButton
        Me.RBall = New System.Windows.Forms.RadioButton
        Me.Lbsize = New System.Windows.Forms.Label
        Me.Butbrowse = New VistaButton
        Me.TB = New System.Windows.Forms.TextBox
        Me.Lb3 = New System.Windows.Forms.Label
        Me.Lb2 = New System.Windows.Forms.Label
        Me.FBD = New System.Windows.Forms.FolderBrowserDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'CBdi
        '
        Me.CBdi.AutoSize = True
        Me.CBdi.Location = New System.Drawing.Point(27, 292)
        Me.CBdi.Name = "CBdi"
        Me.CBdi.Size = New System.Drawing.Size(133, 17)
        Me.CBdi.TabIndex = 22
        Me.CBdi.Text = "Create a Desktop Icon"
        Me.CBdi.UseVisualStyleBackColor = True
        '
        'CBsm
        '
        Me.CBsm.AutoSize = True
        Me.CBsm.Checked = True
        Me.CBsm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBsm.Location = New System.Drawing.Point(27, 269)
        Me.CBsm.Name = "CBsm"
        Me.CBsm.Size = New System.Drawing.Size(150, 17)
        Me.CBsm.TabIndex = 21
        Me.CBsm.Text = "Create a Start Menu folder"
        Me.CBsm.UseVisualStyleBackColor = True
        '
        'Lbsc
        '
        Me.Lbsc.AutoSize = True
        Me.Lbsc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbsc.Location = New System.Drawing.Point(12, 244)
        Me.Lbsc.Name = "Lbsc"
        Me.Lbsc.Size = New System.Drawing.Size(198, 13)
        Me.Lbsc.TabIndex = 20
        Me.Lbsc.Text = "Would you like create shortcuts ?"
        '
        'Lbuser
        '
        Me.Lbuser.AutoSize = True
        Me.Lbuser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbuser.Location = New System.Drawing.Point(13, 167)
        Me.Lbuser.Name = "Lbuser"
        Me.Lbuser.Size = New System.Drawing.Size(380, 13)
        Me.Lbuser.TabIndex = 19
        Me.Lbuser.Text = "Install RegToy for yourself , or for anyone who uses this computer"
        '
        'RBuser
        '
        Me.RBuser.AutoSize = True
        Me.RBuser.Checked = True
        Me.RBuser.Location = New System.Drawing.Point(27, 213)
        Me.RBuser.Name = "RBuser"
        Me.RBuser.Size = New System.Drawing.Size(61, 17)
        Me.RBuser.TabIndex = 18
        Me.RBuser.TabStop = True
        Me.RBuser.Text = "Just me"
        Me.RBuser.UseVisualStyleBackColor = True
        '
        'RBall
        '
        Me.RBall.AutoSize = True
        Me.RBall.Location = New System.Drawing.Point(27, 190)
        Me.RBall.Name = "RBall"
        Me.RBall.Size = New System.Drawing.Size(219, 17)
        Me.RBall.TabIndex = 17
        Me.RBall.Text = "Everyone ( need Administrative privilege )"
        Me.RBall.UseVisualStyleBackColor = True
        '
        'Lbsize
        '
        Me.Lbsize.AutoSize = True
        Me.Lbsize.Location = New System.Drawing.Point(13, 139)
        Me.Lbsize.Name = "Lbsize"
        Me.Lbsize.Size = New System.Drawing.Size(225, 13)
        Me.Lbsize.TabIndex = 16
        Me.Lbsize.Text = "At least [mb] MB of free disk space is required."
        '
        'Butbrowse
        '
        Me.Butbrowse.BackColor = System.Drawing.SystemColors.Control
        Me.Butbrowse.Location = New System.Drawing.Point(371, 108)
        Me.Butbrowse.Name = "Butbrowse"
        Me.Butbrowse.Size = New System.Drawing.Size(75, 23)
        Me.Butbrowse.TabIndex = 15
        Me.Butbrowse.Text = "Browse"
        Me.Butbrowse.UseVisualStyleBackColor = False
        '
        'TB
        '
        Me.TB.Location = New System.Drawing.Point(15, 110)
        Me.TB.Name = "TB"
        Me.TB.Size = New System.Drawing.Size(350, 20)
        Me.TB.TabIndex = 14
        '
        'Lb3
        '
        Me.Lb3.AutoSize = True
        Me.Lb3.Location = New System.Drawing.Point(12, 71)
        Me.Lb3.Name = "Lb3"
        Me.Lb3.Size = New System.Drawing.Size(274, 26)
        Me.Lb3.TabIndex = 13
        Me.Lb3.Text = "Setup will install RegToy into the following folder." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you woul" & _
            "d like to select a different folder, click Browse."
        '
        'Lb2
        '
        Me.Lb2.AutoSize = True
        Me.Lb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb2.Location = New System.Drawing.Point(12, 49)
        Me.Lb2.Name = "Lb2"
        Me.Lb2.Size = New System.Drawing.Size(354, 13)
        Me.Lb2.TabIndex = 12
        Me.Lb2.Text = "Select destination location where RegToy should be installed"
        '
        'FBD
        '
        Me.FBD.Description = "Select destination"
        Me.FBD.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 18)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "General options"
        '
        'PDestination
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBdi)
        Me.Controls.Add(Me.CBsm)
        Me.Controls.Add(Me.Lbsc)
        Me.Controls.Add(Me.Lbuser)
        Me.Controls.Add(Me.RBuser)
        Me.Controls.Add(Me.RBall)
        Me.Controls.Add(Me.Lbsize)
        Me.Controls.Add(Me.Butbrowse)
        Me.Controls.Add(Me.TB)
        Me.Controls.Add(Me.Lb3)
        Me.Controls.Add(Me.Lb2)
        Me.Name = "PDestination"
        Me.Size = New System.Drawing.Size(490, 320)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents CBdi As System.Windows.Forms.CheckBox
    Private WithEvents CBsm As System.Windows.Forms.CheckBox
    Private WithEvents Lbsc As System.Windows.Forms.Label
    Private WithEvents Lbuser As System.Windows.Forms.Label
    Private WithEvents RBuser As System.Windows.Forms.RadioButton
    Private WithEvents RBall As System.Windows.Forms.RadioButton
    Private WithEvents Lbsize As System.Windows.Forms.Label
    Private WithEvents Butbrowse As VistaButton
    Private WithEvents TB As System.Windows.Forms.TextBox
    Private WithEvents Lb3 As System.Windows.Forms.Label
    Private WithEvents Lb2 As System.Windows.Forms.Label
    Private WithEvents FBD As System.Windows.Forms.FolderBrowserDialog
End Class
