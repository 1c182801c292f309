''' <summary>
''' Starts the application with Form1's default instance as the main window.
''' </summary>
Module Program
    Sub Main()
        Application.Run(Form1)
    End Sub
End Module
