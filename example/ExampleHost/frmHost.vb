''' <summary>
''' Example host: does the host program's part for the plug-in and no more. Presses arrive on
''' the stand-in remote's thread, so the window's updates go through Invoke.
''' </summary>
Public Class frmHost
    Implements IHost, IAdvancedControlling, IDefinitionControlling, IDefinitionListControlling, IPluginControlling

    ''' <summary>
    ''' The one plug-in this host loads, so OpenPluginOptions can answer only for its PluginID.
    ''' </summary>
    Private Plugin As New clsGenericRemote
    ''' <summary>
    ''' Every definition added, in order and with duplicates kept; EventRaised searches it, and
    ''' AddDefinition announces all of it again on each addition.
    ''' </summary>
    Private Definitions As New List(Of StrucDefinition)

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmHost)
    End Sub

    Private Sub frmHost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Plugin.LoadPlugin(Me)
        cboEvents.Items.AddRange(Plugin.GetEventList())
        ' Index 0 needs GetEventList to give at least one entry, since setting it on an empty
        ' ComboBox throws.
        cboEvents.SelectedIndex = 0
    End Sub

    Private Sub frmHost_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Plugin.UnloadPlugin()
    End Sub

    Private Sub cmdDefinieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefinieren.Click
        ' The ComboBox index is used as the EventID, so the order of GetEventList decides the IDs;
        ' CatchAddinfo fills xEvent by reference, and a False answer leaves no definition made.
        Dim xEvent As New StrucEvent(Plugin.PluginID, cboEvents.SelectedIndex)
        If Not Plugin.CatchAddinfo(xEvent, False) Then Exit Sub
        Dim xDefin As StrucDefinition = GetDefinitionWithoutInput()
        xDefin.Input = xEvent
        AddDefinition(xDefin, True)
    End Sub

    Private Sub cmdTastendruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTastendruck.Click
        DoAddNewDef(cboEvents.SelectedIndex)
    End Sub

    Private Sub cmdOptionen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptionen.Click
        Plugin.ShowOptions()
    End Sub

    Public Function GetAdvancedController() As IAdvancedControlling Implements IHost.GetAdvancedController
        Return Me
    End Function

    ''' <summary>
    ''' Logs the event with the definitions it matches (same EventID and AdditionalInformation).
    ''' </summary>
    Public Sub EventRaised(ByVal TheEvent As StrucEvent) Implements IHost.EventRaised
        If InvokeRequired Then
            ' Invoke runs this method again on the window's thread and waits for it, and Exit Sub
            ' keeps the calling thread off the controls.
            Invoke(New Action(Of StrucEvent)(AddressOf EventRaised), TheEvent)
            Exit Sub
        End If
        Dim xLine As String = "Ereignis " & TheEvent.EventID & " (" & TheEvent.AdditionalInformation & ")"
        For Each xDefin As StrucDefinition In Definitions
            ' Both fields must match, so an event 3 with "1&13" and two such definitions logs as
            ' "Ereignis 3 (1&13) -> first -> second".
            If xDefin.Input.EventID = TheEvent.EventID AndAlso xDefin.Input.AdditionalInformation = TheEvent.AdditionalInformation Then
                xLine &= " -> " & xDefin.Input.Description
            End If
        Next
        lstLog.Items.Add(xLine)
    End Sub

    Public Function GetDefinitionWithoutInput() As StrucDefinition Implements IDefinitionControlling.GetDefinitionWithoutInput
        Return New StrucDefinition
    End Function

    ''' <summary>
    ''' Lists the definition and announces the changed list to the plug-in.
    ''' </summary>
    Public Sub AddDefinition(ByVal Definition As StrucDefinition, ByVal Activate As Boolean) Implements IDefinitionControlling.AddDefinition
        If InvokeRequired Then
            Invoke(New Action(Of StrucDefinition, Boolean)(AddressOf AddDefinition), Definition, Activate)
            Exit Sub
        End If
        Definitions.Add(Definition)
        lstDefinitionen.Items.Add(Definition.Input.Description)
        ' Clearing and then announcing the whole list keeps the plug-in's view equal to
        ' Definitions, at one call per definition each time.
        Plugin.DefinitionListCleared()
        For Each xDefin As StrucDefinition In Definitions
            Plugin.EventLoadedToDefinitionList(xDefin.Input)
        Next
    End Sub

    Public Function GetAppPath() As String Implements IDefinitionListControlling.GetAppPath
        Return Application.StartupPath
    End Function

    ''' <summary>
    ''' Opens the options of a loaded plug-in with that ID; this host loads only one.
    ''' </summary>
    Public Function OpenPluginOptions(ByVal PluginID As Integer) As Boolean Implements IPluginControlling.OpenPluginOptions
        ' The tests show the plug-in opening a window of its own when this returns False.
        If PluginID <> Plugin.PluginID Then Return False
        Plugin.ShowOptions()
        Return True
    End Function
End Class
