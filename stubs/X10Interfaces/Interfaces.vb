' Stand-in for the host program's interface library X10Interfaces, which can't be had here.
' It holds only the members that X10GenericRemote calls.

Public Enum EnumPluginType
    Input
End Enum

Public Interface IPlugin
    ReadOnly Property HasOptionWindow() As Boolean
    Sub LoadPlugin(ByRef Host As IHost)
    ReadOnly Property PluginID() As Integer
    ReadOnly Property PluginName() As String
    ReadOnly Property PluginType() As EnumPluginType
    Sub ShowOptions()
    Sub UnloadPlugin()
End Interface

Public Interface IAddinfo
    Function CatchAddinfo(ByRef TheEvent As StrucEvent, ByVal IsEdit As Boolean) As Boolean
End Interface

Public Interface IInput
    Inherits IPlugin, IAddinfo
    Function GetEventList() As String()
    Sub DefinitionListCleared()
    Sub EventLoadedToDefinitionList(ByRef TheEvent As StrucEvent)
End Interface

Public Interface IHost
    Function GetAdvancedController() As IAdvancedControlling
    Sub EventRaised(ByVal TheEvent As StrucEvent)
End Interface

''' <summary>
''' The host's controller; a plugin casts it to the controlling interfaces below.
''' </summary>
Public Interface IAdvancedControlling
End Interface

Public Interface IDefinitionControlling
    Function GetDefinitionWithoutInput() As StrucDefinition
    Sub AddDefinition(ByVal Definition As StrucDefinition, ByVal Activate As Boolean)
End Interface

Public Interface IDefinitionListControlling
    Function GetAppPath() As String
End Interface

Public Interface IPluginControlling
    Function OpenPluginOptions(ByVal PluginID As Integer) As Boolean
End Interface

Public Structure StrucEvent
    Public PluginID As Integer
    Public EventID As Integer
    Public AdditionalInformation As String
    Public Description As String

    Public Sub New(ByVal PluginID As Integer, ByVal EventID As Integer)
        Me.PluginID = PluginID
        Me.EventID = EventID
    End Sub
    Public Sub New(ByVal PluginID As Integer, ByVal EventID As Integer, ByVal AdditionalInformation As String)
        Me.New(PluginID, EventID)
        Me.AdditionalInformation = AdditionalInformation
    End Sub
End Structure

Public Class StrucDefinition
    Public Input As StrucEvent
End Class
