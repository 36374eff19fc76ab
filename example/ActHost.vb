''' <summary>
''' Plays the CRM program's part for the plug-in, and no more: opens the data file named on the
''' command line, loads every plug-in found in the Plugins folder beside it, hands each the
''' application object and runs until the last window is closed.
''' </summary>
Module ActHost

    Sub Main(ByVal args() As String)
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: ActHost <data file>")
            Environment.Exit(2)
        End If
        Dim app As New Act.UI.ActApplication(args(0))
        Dim plugins As New List(Of Act.UI.IPlugin)
        For Each dll As String In IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "Plugins"), "*.dll")
            For Each t As Type In Reflection.Assembly.LoadFrom(dll).GetExportedTypes()
                If GetType(Act.UI.IPlugin).IsAssignableFrom(t) AndAlso Not t.IsInterface Then
                    plugins.Add(CType(Activator.CreateInstance(t), Act.UI.IPlugin))
                End If
            Next
        Next
        For Each p As Act.UI.IPlugin In plugins
            p.OnLoad(app)
        Next
        AddHandler Application.Idle, Sub(sender, e)
                                         If Application.OpenForms.Count = 0 Then Application.ExitThread()
                                     End Sub
        Application.Run()
        For Each p As Act.UI.IPlugin In plugins
            p.OnUnLoad()
        Next
    End Sub

End Module
