<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class POptimize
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
        Me.Lb = New System.Windows.Forms.Label
        Me.RB1 = New System.Windows.Forms.RadioButton
        Me.RB2 = New System.Windows.Forms.RadioButton
        Me.RB3 = New System.Windows.Forms.RadioButton
        Me.LV = New System.Windows.Forms.ListView
        Me.CH0 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Lb
        '
        Me.Lb.AutoSize = True
        Me.Lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb.Location = New System.Drawing.Point(12, 300)
        Me.Lb.Name = "Lb"
        Me.Lb.Size = New System.Drawing.Size(194, 13)
        Me.Lb.TabIndex = 0
        Me.Lb.Text = "Requires Administative privileges"
        '
        'RB1
        '
        Me.RB1.AutoSize = True
        Me.RB1.Location = New System.Drawing.Point(6, 61)
        Me.RB1.Name = "RB1"
        Me.RB1.Size = New System.Drawing.Size(97, 17)
        Me.RB1.TabIndex = 1
        Me.RB1.Text = "Recommended"
        Me.RB1.UseVisualStyleBackColor = True
        '
        'RB2
        '
        Me.RB2.AutoSize = True
        Me.RB2.Location = New System.Drawing.Point(6, 84)
        Me.RB2.Name = "RB2"
        Me.RB2.Size = New System.Drawing.Size(36, 17)
        Me.RB2.TabIndex = 2
        Me.RB2.Text = "All"
        Me.RB2.UseVisualStyleBackColor = True
        '
        'RB3
        '
        Me.RB3.AutoSize = True
        Me.RB3.Location = New System.Drawing.Point(6, 107)
        Me.RB3.Name = "RB3"
        Me.RB3.Size = New System.Drawing.Size(51, 17)
        Me.RB3.TabIndex = 3
        Me.RB3.Text = "None"
        Me.RB3.UseVisualStyleBackColor = True
        '
        'LV
        '
        Me.LV.CheckBoxes = True
        Me.LV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CH0})
        Me.LV.FullRowSelect = True
        Me.LV.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LV.HideSelection = False
        Me.LV.Location = New System.Drawing.Point(130, 50)
        Me.LV.Name = "LV"
        Me.LV.Size = New System.Drawing.Size(350, 240)
        Me.LV.TabIndex = 5
        Me.LV.UseCompatibleStateImageBehavior = False
        Me.LV.View = System.Windows.Forms.View.Details
        '
        'CH0
        '
        Me.CH0.Width = 300
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(437, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Optimize performance for the selected programs"
        '
        'POptimize
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LV)
        Me.Controls.Add(Me.RB3)
        Me.Controls.Add(Me.RB2)
        Me.Controls.Add(Me.RB1)
        Me.Controls.Add(Me.Lb)
        Me.Name = "POptimize"
        Me.Size = New System.Drawing.Size(490, 320)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Lb As System.Windows.Forms.Label
    Private WithEvents RB1 As System.Windows.Forms.RadioButton
    Private WithEvents RB2 As System.Windows.Forms.RadioButton
    Private WithEvents RB3 As System.Windows.Forms.RadioButton
    Private WithEvents LV As System.Windows.Forms.ListView
    Private WithEvents CH0 As System.Windows.Forms.ColumnHeader
End Class
