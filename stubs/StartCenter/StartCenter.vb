''' <summary>
''' Stand-in for the StartCenter.exe of the RegToy suite, which is not part of this project: a small
''' window saying what it is, so that the setup has a program to install and to launch.
''' </summary>
Module StartCenter

    Sub Main()
        Dim Window As New Form
        Window.Text = "RegToy StartCenter"
        Dim Info As New Label
        Info.Text = "Stand-in for the StartCenter of RegToy, installed by RegToy Setup in " & Application.StartupPath
        Info.Dock = DockStyle.Fill
        Window.Controls.Add(Info)
        Application.Run(Window)
    End Sub

End Module
