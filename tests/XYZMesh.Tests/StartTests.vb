''' <summary>
''' Starting the main window docks the graph form in its second panel and sets BobMarlies.
''' </summary>
Public Class StartTests
    Inherits ProgramTest
    <Fact>
    Public Sub MainWindowStartsWithTheGraphDocked()
        Dim f = MainWindow()
        Assert.True(f.SplitContainer1.Panel2.Controls.Contains(Graph()))
        Assert.True(f.BobMarlies)
    End Sub
End Class
