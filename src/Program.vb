''' <summary>
''' Sets up Windows Forms rendering, runs pending deferred operations, then runs the main window.
''' </summary>
Module Program

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        DeferredOperations.RunPending()
        Application.Run(New MainForm())
    End Sub

End Module
