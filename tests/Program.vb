''' <summary>
''' One run of the program for all tests: two controllers (addresses 1 and 2) on a pty pair, and a
''' Settings.ini as a user leaves it after choosing that port and adding them (Dev1, Dev2).
''' </summary>
Public Class Program
    Implements IDisposable

    Public ReadOnly Sim As Sim

    Public Sub New()
        For Each f In {App.IniPath, Path.Combine(App.Folder, "database.mdb")}
            File.Delete(f)
        Next
        Sim = New Sim("1:25.3:20", "2:-5.5:-3")
        File.WriteAllLines(App.IniPath, {"[Settings]", "portName=" & Sim.Port, "baudRate=9600", "devCount=2",
                                         "devAddr0=1", "devName0=Dev1", "devAddr1=2", "devName1=Dev2"})
        App.Start()
    End Sub

    ''' <summary>The program is quit before its controllers go, as a user quits before unplugging the bus.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not App.Ended(0) Then App.Quit()
        Sim.Dispose()
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of Program)
End Class
