''' <summary>
''' Stand-in for the .NET Framework's ngen.exe, which Mono has none of. For "install file" it says
''' whether the file is a .NET assembly that it could compile to a native image, with exit code 0
''' or 1; it writes no image.
''' </summary>
Module Ngen

    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 OrElse args(0) <> "install" Then
            Console.WriteLine("Usage: ngen install <assembly path>")
            Return 1
        End If
        Try
            Dim Name As Reflection.AssemblyName = Reflection.AssemblyName.GetAssemblyName(args(1))
            Console.WriteLine("Compiling assembly " & Name.FullName & " ...")
            Return 0
        Catch ex As Exception
            Console.WriteLine("Error compiling " & args(1) & ": " & ex.GetType().Name & " " & ex.Message)
            Return 1
        End Try
    End Function

End Module
