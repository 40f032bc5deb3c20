<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class PluginTests
    Implements IDisposable

    Private Host As New TestHost
    Private Plugin As New X10GenericRemote.clsGenericRemote

    Public Sub New()
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.txt"))
        Settings.Setting("GRDontAskForCreateFB") = "True"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each xForm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            xForm.Close()
        Next
        If X10GenericRemote.clsGenericRemote.TheHost IsNot Nothing Then Plugin.UnloadPlugin()
    End Sub

    ''' <summary>
    ''' Loads the plug-in with the given saved remotes (RemoteID|TypeID|Settings&amp;...).
    ''' </summary>
    Private Sub Load(ByVal SavedRemotes As String)
        Settings.Setting("GROpenFBs") = SavedRemotes
        Plugin.LoadPlugin(Host)
    End Sub

    ''' <summary>
    ''' Runs Action on each modal window that Run opens, from a timer inside its message loop, and
    ''' returns how many there were.
    ''' </summary>
    Private Function Answer(ByVal Action As Action(Of Form), ByVal Run As Action) As Integer
        Dim xCount As Integer = 0
        Dim xTimer As New Timer With {.Interval = 100}
        AddHandler xTimer.Tick, Sub()
                                    For Each xForm As Form In Application.OpenForms
                                        If xForm.Modal AndAlso xForm.Visible Then xCount += 1 : Action(xForm) : Exit For
                                    Next
                                End Sub
        xTimer.Start()
        Try
            Run()
        Finally
            xTimer.Dispose()
        End Try
        Return xCount
    End Function

    <Fact>
    Public Sub LoadRestoresSavedRemotesAndUnloadSavesThem()
        Load("3|1|Wohnzimmer&")
        Dim xRemote As IRemote = X10GenericRemote.clsGenericRemote.LoadedRemotes.Item(3)
        Assert.Equal("Wohnzimmer", xRemote.GetSettings)
        Plugin.UnloadPlugin()
        Assert.Equal("3|1|Wohnzimmer&", Settings.Setting("GROpenFBs"))
    End Sub

    <Fact>
    Public Sub FirstStartAsksOnce()
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.txt"))
        Assert.Equal(1, Answer(Sub(f) f.Close(), Sub() Plugin.LoadPlugin(Host)))
        Plugin.UnloadPlugin()
        Plugin = New X10GenericRemote.clsGenericRemote
        Assert.Equal(0, Answer(Sub(f) f.Close(), Sub() Plugin.LoadPlugin(Host)))
    End Sub
End Class
