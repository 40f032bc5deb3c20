''' <summary>
''' Does the host's part for the tests: hands LoadPlugin its controllers and records what the
''' plug-in asks of it.
''' </summary>
Public Class TestHost
    Implements IHost, IAdvancedControlling, IDefinitionControlling, IDefinitionListControlling, IPluginControlling

    ''' <summary>
    ''' Trailing slashes are cut so the path has the form of Application.StartupPath; a test may
    ''' point it at another folder.
    ''' </summary>
    Public AppPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
    ''' <summary>
    ''' Raised, Added and OptionsAsked record each call in order for the tests to check.
    ''' </summary>
    Public Raised As New List(Of StrucEvent)
    Public Added As New List(Of StrucDefinition)
    Public OptionsAsked As New List(Of Integer)
    ''' <summary>
    ''' What OpenPluginOptions answers; False until a test sets it.
    ''' </summary>
    Public OptionsFound As Boolean

    Public Function GetAdvancedController() As IAdvancedControlling Implements IHost.GetAdvancedController
        Return Me
    End Function
    ''' <summary>
    ''' No Invoke here: the tests call Press on their own thread, so events arrive there.
    ''' </summary>
    Public Sub EventRaised(ByVal TheEvent As StrucEvent) Implements IHost.EventRaised
        Raised.Add(TheEvent)
    End Sub
    Public Function GetDefinitionWithoutInput() As StrucDefinition Implements IDefinitionControlling.GetDefinitionWithoutInput
        Return New StrucDefinition
    End Function
    Public Sub AddDefinition(ByVal Definition As StrucDefinition, ByVal Activate As Boolean) Implements IDefinitionControlling.AddDefinition
        Added.Add(Definition)
    End Sub
    Public Function GetAppPath() As String Implements IDefinitionListControlling.GetAppPath
        Return AppPath
    End Function
    Public Function OpenPluginOptions(ByVal PluginID As Integer) As Boolean Implements IPluginControlling.OpenPluginOptions
        OptionsAsked.Add(PluginID)
        Return OptionsFound
    End Function
End Class
