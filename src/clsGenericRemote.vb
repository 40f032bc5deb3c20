' This plugin loads remote-control type plugins (files ending in .gr.dll) from the host's Plugins
' folder and rebuilds the configured remotes from a settings string. It turns each remote's button
' presses into host events. A button press travels from the remote to clsRemoteCollection, which
' relays it to Remotes_ButtonEvent. That handler either passes it to a registered alternative
' handler or raises host events for the event IDs that loaded definitions need. LoadPlugin must
' run first, because the shared members read mInstance and Host. Event IDs 0-4 refer to one
' remote, with AdditionalInformation "RemoteID&Button", and IDs 5-9 mean any remote, with only the
' button number.
Imports X10Interfaces
Imports System.Reflection

Public Class clsGenericRemote
    Implements IInput

    ''' <summary>
    ''' Every StrucEvent raised to the host carries this ID as its source.
    ''' </summary>
    Public Const MyPluginID As Integer = 29
    Friend Shared Host As IHost
    Friend Shared AdvancedController As IAdvancedControlling
    ''' <summary>
    ''' Set in LoadPlugin; AvailableTypes, LoadedRemotes, SetAltController and SetEventNeeded
    ''' dereference it, so calling them earlier throws NullReferenceException.
    ''' </summary>
    Friend Shared mInstance As clsGenericRemote
    Friend Shared mDefinitionsAreAlwaysActive As Boolean
    ''' <summary>
    ''' Decides whether AutoSetAltController binds a handler to the last-used remote or installs it
    ''' globally.
    ''' </summary>
    Friend Shared mRestrictExtensionsToLastRemote As Boolean

#Region "Plugin interfaces"
    Public ReadOnly Property HasOptionWindow() As Boolean Implements IPlugin.HasOptionWindow
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The order matters: LoadRemoteTypes needs AdvancedController for the app path, and
    ''' OpenRemotes looks up types by ID, so types must be loaded before remotes are opened.
    ''' </summary>
    Public Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
        Host = mHost
        AdvancedController = Host.GetAdvancedController()
        mInstance = Me
        ' CBool parses the stored strings "True"/"False"; any other stored text makes CBool throw
        ' InvalidCastException.
        mDefinitionsAreAlwaysActive = CBool(Settings.GetSettingWithDefault("DefinitionsAreAlwaysActive", "False"))
        mRestrictExtensionsToLastRemote = CBool(Settings.GetSettingWithDefault("RestrictExtensionsToLastRemote", "True"))
        LoadRemoteTypes()
        OpenRemotes()
        ' The flag is written before the question, so the prompt appears at most once, whether the
        ' user answers Yes or No.
        If Remotes.Count = 0 AndAlso Not Settings.SettingExists("GRDontAskForCreateFB") Then
            Settings.Setting("GRDontAskForCreateFB") = "True"
            If MessageBox.Show("Sie haben noch keine Fernbedienung eingerichtet. Wollen Sie dies jetzt tun?", "Fernbedienung jetzt einrichten?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                AddNewRemote()
            End If
        End If
    End Sub

    Public ReadOnly Property PluginID() As Integer Implements IPlugin.PluginID
        Get
           Return MyPluginID
        End Get
    End Property

    Public ReadOnly Property PluginName() As String Implements IPlugin.PluginName
        Get
            Return "GR-Fernbedienung"
        End Get
    End Property

    Public Shared ReadOnly Property TheHost() As IHost
        Get
            Return Host
        End Get
    End Property

    Public ReadOnly Property PluginType() As EnumPluginType Implements IPlugin.PluginType
        Get
            Return EnumPluginType.Input
        End Get
    End Property

    Public Sub ShowOptions() Implements IPlugin.ShowOptions
        Dim frm As New frmOptions
        frm.Show()
    End Sub

    ''' <summary>
    ''' Saving happens while the remotes are still loaded, so each GetSettings result is captured
    ''' before UnloadRemote runs.
    ''' </summary>
    Public Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
        SaveRemotes()
        For Each TheRemote As IRemote In Remotes
            TheRemote.UnloadRemote()
        Next
        Host = Nothing
        AdvancedController = Nothing
    End Sub
#End Region

    Public Shared ReadOnly Property DefinitionsAreAlwaysActive() As Boolean
        Get
            Return mDefinitionsAreAlwaysActive
        End Get
    End Property

    ''' <summary>
    ''' Updated in Remotes_ButtonEvent only when the global alternative handler does not consume the
    ''' press; it stays 0 until the first press.
    ''' </summary>
    Friend Shared mLastRemoteID As Integer = 0
    Public Shared ReadOnly Property LastRemoteID() As Integer
        Get
            Return mLastRemoteID
        End Get
    End Property

#Region "Remote handling Technical"
#Region "Remote types"
    ''' <summary>
    ''' Keyed by TypeID, so adding a second type with the same TypeID throws ArgumentException.
    ''' </summary>
    Public Class clsRemoteTypeCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of Integer, IRemoteInformation)

        Protected Overrides Function GetKeyForItem(ByVal item As IRemoteInformation) As Integer
            Return item.TypeID
        End Function
    End Class

    Private AvailableRemoteTypes As New clsRemoteTypeCollection
    Public Shared ReadOnly Property AvailableTypes() As clsRemoteTypeCollection
        Get
            Return mInstance.AvailableRemoteTypes
        End Get
    End Property


    Private Sub LoadRemoteTypes()
        ' All subfolders of Plugins are searched, and every matching DLL is loaded.
        For Each Filename As String In FileIO.FileSystem.GetFiles(CType(AdvancedController, IDefinitionListControlling).GetAppPath & "\Plugins\", FileIO.SearchOption.SearchAllSubDirectories, "*.gr.dll")
            CreatePlugin(Filename)
        Next
    End Sub
    Private Sub CreatePlugin(ByVal uncDllPath As String)
        Dim mAssembly As Assembly = Assembly.LoadFrom(uncDllPath)

        ' Searching for the types which implement IRemoteInformation
        Dim mTypes() As Type = mAssembly.GetTypes
        For Each mType As Type In mTypes
            ' TypeFilter compares only the simple interface name and ignores the criteria
            ' argument, so any interface named IRemoteInformation counts. Matching types need a
            ' public parameterless constructor for Activator.CreateInstance.
            Dim myInterfaceTypes() As Type = mType.FindInterfaces(AddressOf Me.TypeFilter, "")
            If Not myInterfaceTypes.Length = 0 Then
                ' Interfaces and abstract classes are skipped because Activator cannot instantiate
                ' them.
                If mType.IsInterface Then Continue For
                If mType.IsAbstract Then Continue For
                AvailableRemoteTypes.Add(CType(Activator.CreateInstance(mType), IRemoteInformation))
            End If
        Next
    End Sub

    Private Function TypeFilter(ByVal t As Type, ByVal filterCriteria As Object) As Boolean
        Return t.Name = "IRemoteInformation"
    End Function
#End Region

#Region "Remote instances"
    ''' <summary>
    ''' WithEvents lets the Handles clause on Remotes_ButtonEvent receive the collection's relayed
    ''' ButtonEvent.
    ''' </summary>
    Private WithEvents Remotes As New clsRemoteCollection
    Public Shared ReadOnly Property LoadedRemotes() As clsRemoteCollection
        Get
            Return mInstance.Remotes
        End Get
    End Property
    ''' <summary>
    ''' Keyed by RemoteID. The InsertItem, ClearItems and RemoveItem overrides attach and detach
    ''' each remote's ButtonEvent, so every add or remove through this collection keeps the
    ''' subscriptions in step.
    ''' </summary>
    Public Class clsRemoteCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of Integer, IRemote)

#Region "Special"
#Region "ButtonEvent"
        Public Event ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState)
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As IRemote)
            AddHandler item.ButtonEvent, AddressOf OnButtonEvent
            MyBase.InsertItem(index, item)
        End Sub
        Protected Overrides Sub ClearItems()
            For Each item As IRemote In Me
                ' Handlers are detached before the base clear, while the items can still be
                ' enumerated.
                RemoveHandler item.ButtonEvent, AddressOf OnButtonEvent
            Next
            MyBase.ClearItems()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            ' The remote is taken before the base removal, because afterwards this index points to
            ' a different element.
            Dim TmpRemote As IRemote = Me.Items(index)
            RemoveHandler TmpRemote.ButtonEvent, AddressOf OnButtonEvent
            MyBase.RemoveItem(index)
        End Sub
#End Region

        Protected Overrides Function GetKeyForItem(ByVal item As IRemote) As Integer
            Return item.RemoteID
        End Function

        Public Sub OnButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState)
            RaiseEvent ButtonEvent(xRemoteID, xButton, xButtonState)
        End Sub

		''' <summary>
		''' Takes a zero-based position, not a RemoteID, and returns the ID of the remote at that
		''' position; ItemFromIndex returns the remote itself.
		''' </summary>
		Default Public ReadOnly Property RemoteIDFromIndex(ByVal Index As Integer) As Integer
			Get
				Return Items(Index).RemoteID
			End Get
		End Property

		Public ReadOnly Property ItemFromIndex(ByVal Index As Integer) As IRemote
			Get
				Return Items(Index)
			End Get
		End Property
#End Region
	End Class

    ''' <summary>
    ''' The dialog returns -1 on cancel. A new remote gets Nothing as its settings, where a restored
    ''' one gets its saved string. It is loaded against Host before being added, then the whole list
    ''' is persisted.
    ''' </summary>
    Friend Sub AddNewRemote()
        If AvailableRemoteTypes.Count = 0 Then
            MessageBox.Show("Es sind keine Fernbedienungsplugins vorhanden. Bitte installieren Sie mindestens eines (Dateiendung: "".gr.dll"")!")
            Exit Sub
        End If
        Dim dlg As New dlgAddRemote
        Dim tmpRemote As IRemote

        Dim tmpTypeID As Integer = dlg.GetRemoteTypeID

        If tmpTypeID = -1 Then Exit Sub
        tmpRemote = AvailableRemoteTypes(tmpTypeID).GetInstance(GetFreeRID, Nothing)
        If tmpRemote Is Nothing Then
            MessageBox.Show("Fehler beim Hinzufügen der Fernbedienung!")
            Exit Sub
        End If
        tmpRemote.LoadRemote(Host)
        Remotes.Add(tmpRemote)
        SaveRemotes()
    End Sub
    ''' <summary>
    ''' Follows the same load, add and persist order as AddNewRemote, for a remote instance built
    ''' elsewhere.
    ''' </summary>
    Friend Sub LoadRemote(ByVal TheRemote As IRemote)
        TheRemote.LoadRemote(Host)
        Remotes.Add(TheRemote)
        SaveRemotes()
    End Sub
    ''' <summary>
    ''' Removing it from the collection first detaches its ButtonEvent, so no press arrives while it
    ''' unloads.
    ''' </summary>
    Friend Sub RemoveRemote(ByVal TheRemote As IRemote)
        Remotes.Remove(TheRemote)
        TheRemote.UnloadRemote()
    End Sub
    Friend Sub RemoveRemote(ByVal RemoteID As Integer)
        RemoveRemote(Remotes.Item(RemoteID))
    End Sub
    ''' <summary>
    ''' Starts at Count+1 and climbs past used IDs. Example: with IDs 1 and 3, Count is 2, so it
    ''' tries 3, finds it taken and returns 4. The result is always at least 1, so it never collides
    ''' with 0 ("any remote") or -1 in the alternative-controller code.
    ''' </summary>
    Private Function GetFreeRID() As Integer
        Dim RID As Integer = Remotes.Count + 1
        Do Until Not Remotes.Contains(RID)
            RID += 1
        Loop
        Return RID
    End Function

    ''' <summary>
    ''' Each remote is written as "RemoteID|TypeID|settings&amp;". For example, remote 2 of type 7
    ''' with settings "x" becomes "2|7|x&amp;". OpenRemotes relies on GetSettings containing neither
    ''' "|" nor "&amp;".
    ''' </summary>
    Private Sub SaveRemotes()
        Dim tmp As String = ""
        For Each TheRemote In Remotes
            tmp &= TheRemote.RemoteID & "|" & TheRemote.TypeID & "|" & TheRemote.GetSettings() & "&"
        Next
        Settings.Setting("GROpenFBs") = tmp
    End Sub
    Private Sub OpenRemotes()
        ' The trailing "&" leaves an empty last element, and the length check skips it along with
        ' any entry that does not have exactly three parts.
        Dim tmp() As String = Settings.Setting("GROpenFBs").Split(New Char() {"&"c})
        For Each tmpRemote As String In tmp
            Dim tmp2() As String = tmpRemote.Split(New Char() {"|"c})
            If tmp2.Length = 3 Then
                ' A remote whose type plugin is missing is not added, so the next SaveRemotes
                ' rewrites the string without it.
                If Not AvailableRemoteTypes.Contains(CInt(tmp2(1))) Then
                    MessageBox.Show("Es fehlt das Plugin für den Fernbedienugnstyp " & CInt(tmp2(1)).ToString & ". Die Fernbedienung mit der ID " & tmp2(0) & " wird gelöscht!")
                Else
                    Dim tmpRemoteEntry As IRemote = AvailableRemoteTypes(CInt(tmp2(1))).GetInstance(CInt(tmp2(0)), tmp2(2))
                    If tmpRemoteEntry Is Nothing Then
                        MessageBox.Show("Die Fernbedienung mit der ID " & tmp2(0) & " des Typs " & tmp2(1) & " konnte nicht hinzugefügt werden.")
                    Else
                        tmpRemoteEntry.LoadRemote(Host)
                        Remotes.Add(tmpRemoteEntry)
                    End If
                End If
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' This global handler gets the first chance at every press from every remote.
    ''' </summary>
    Private AlternativeRemoteHandler As IAlternativeRemoteHandler = Nothing
    ''' <summary>
    ''' The first caller wins: the handler is set only if none is registered, and a later caller
    ''' gets False instead of replacing it.
    ''' </summary>
    Public Shared Function SetAltController(ByVal NewCtrl As IAlternativeRemoteHandler) As Boolean
        If mInstance.AlternativeRemoteHandler Is Nothing Then mInstance.AlternativeRemoteHandler = NewCtrl : Return True
        Return False
    End Function
    ''' <summary>
    ''' ForRemote 0 means the global slot. An unknown RemoteID returns False, and otherwise the
    ''' remote's own slot follows the same first-come rule.
    ''' </summary>
    Public Shared Function SetAltController(ByVal NewCtrl As IAlternativeRemoteHandler, ByVal ForRemote As Integer) As Boolean
        If ForRemote = 0 Then Return SetAltController(NewCtrl)
        If Not mInstance.Remotes.Contains(ForRemote) Then Return False
        Dim TmpFB As IRemote = mInstance.Remotes.Item(ForRemote)
        If TmpFB.AlternativeController Is Nothing Then TmpFB.AlternativeController = NewCtrl : Return True
        Return False
    End Function
    ''' <summary>
    ''' Removal only succeeds when the same instance is registered, so one handler cannot remove
    ''' another.
    ''' </summary>
    Public Shared Function RemoveAltController(ByVal TheCtrl As IAlternativeRemoteHandler, ByVal FromRemote As Integer) As Boolean
        If FromRemote = 0 Then Return RemoveAltController(TheCtrl)
        If Not mInstance.Remotes.Contains(FromRemote) Then Return False
        Dim TmpFB As IRemote = mInstance.Remotes.Item(FromRemote)
        If TheCtrl Is TmpFB.AlternativeController Then TmpFB.AlternativeController = Nothing : Return True
        Return False
    End Function
    Public Shared Function RemoveAltController(ByVal TheCtrl As IAlternativeRemoteHandler) As Boolean
        If TheCtrl Is mInstance.AlternativeRemoteHandler Then mInstance.AlternativeRemoteHandler = Nothing : Return True
        Return False
    End Function
    ''' <summary>
    ''' Returns where the handler was placed: a RemoteID, 0 for global, or -1 on failure, and that
    ''' value is meant for AutoRemoveAltController. If no button has been pressed yet, mLastRemoteID
    ''' is 0, so even in restricted mode the handler goes to the global slot and 0 is returned.
    ''' </summary>
    Public Shared Function AutoSetAltController(ByVal NewCtrl As IAlternativeRemoteHandler) As Integer
        If mRestrictExtensionsToLastRemote Then
            If SetAltController(NewCtrl, mLastRemoteID) Then Return mLastRemoteID
            Return -1
        Else
            If SetAltController(NewCtrl) Then Return 0
            Return -1
        End If
    End Function
    Public Shared Function AutoRemoveAltController(ByVal TheCtrl As IAlternativeRemoteHandler, ByVal xRemoteID As Integer) As Boolean
		If xRemoteID = -1 Then
			Return False
		ElseIf xRemoteID = 0 Then
            Return RemoveAltController(TheCtrl)
        Else
            Return RemoveAltController(TheCtrl, xRemoteID)
        End If
    End Function

#Region "Event-set/get handling"
    ''' <summary>
    ''' The dialog waits for a key release; StrucKey.Empty means the user cancelled, and TheEvent is
    ''' left unchanged.
    ''' </summary>
    Public Function CatchAddinfo(ByRef TheEvent As StrucEvent, ByVal IsEdit As Boolean) As Boolean Implements IAddinfo.CatchAddinfo
        Dim dlg As New dlgRecord
        Dim tmp As StrucKey = dlg.GetKey(ButtonState.Up)
        If tmp = StrucKey.Empty Then Return False
        ' For event IDs above 4 the remote ID is stored as 0, as in ExDoAddNewDef.
        SetEventProperties(TheEvent, If(TheEvent.EventID > 4, 0, tmp.RemoteID), tmp.Button)
        Return True
    End Function
    ''' <summary>
    ''' IDs n and n+5 share a suffix. RemoteID 0 moves the event into the 5-9 range and stores only
    ''' the button; any other ID moves it into 0-4 with "RemoteID&amp;Button". Example: EventID 5,
    ''' RemoteID 3 and button value 12 give EventID 0 with "3&amp;12".
    ''' </summary>
    Public Shared Sub SetEventProperties(ByRef ToEvent As StrucEvent, ByVal RemoteID As Integer, ByVal Button As GRButtons)
        Dim tmpVal As String = ""
        Select Case ToEvent.EventID
            Case 0, 5
                tmpVal = " gedrückt"
            Case 1, 6
                tmpVal = " gehalten"
            Case 2, 7
                tmpVal = " losgelassen"
            Case 3, 8
                tmpVal = " gedrückt/gehalten"
            Case 4, 9
                tmpVal = " gedrückt/losgelassen"
        End Select
        If RemoteID = 0 Then
            If ToEvent.EventID < 5 Then ToEvent.EventID += 5
            ToEvent.Description = """" & Button.ToString & """ auf irgendeiner FB" & tmpVal

            ToEvent.AdditionalInformation = CInt(Button)
        Else
            If ToEvent.EventID > 4 Then ToEvent.EventID -= 5
            ToEvent.Description = """" & Button.ToString & """ auf FB " & RemoteID & tmpVal
            ToEvent.AdditionalInformation = RemoteID & "&" & CInt(Button)
        End If
    End Sub

    ''' <summary>
    ''' Reverses SetEventProperties. A per-remote entry without exactly two parts yields
    ''' StrucKey.Empty, while non-numeric parts make CInt throw.
    ''' </summary>
    Public Shared Function GetButtonAndRemoteID(ByVal FromEvent As StrucEvent) As StrucKey
        Dim TmpStrucKey As StrucKey
        If FromEvent.EventID < 5 Then
            Dim tmp() As String = FromEvent.AdditionalInformation.Split(New Char() {"&"c})
            If tmp.Length <> 2 Then Return StrucKey.Empty
            TmpStrucKey.RemoteID = CInt(tmp(0))
            TmpStrucKey.Button = CType(CInt(tmp(1)), GRButtons)
        Else
            TmpStrucKey.RemoteID = 0
            TmpStrucKey.Button = CType(CInt(FromEvent.AdditionalInformation), GRButtons)
        End If
        Return TmpStrucKey
    End Function

    ''' <summary>
    ''' The array position is the event ID, so this order must match SetEventProperties and
    ''' Remotes_ButtonEvent.
    ''' </summary>
    Public Function GetEventList() As String() Implements IInput.GetEventList
        Dim tmp(9) As String

        tmp(0) = "Taste gedrückt"
        tmp(1) = "Taste wird gehalten"
        tmp(2) = "Taste wird losgelassen"
        tmp(3) = "Taste drücken+halten"
        tmp(4) = "Taste drücken+loslassen"

        tmp(5) = "Taste auf irgendeiner Fernbedienung gedrückt"
        tmp(6) = "Taste auf irgendeiner Fernbedienung gehalten"
        tmp(7) = "Taste auf irgendeiner Fernbedienung losgelassen"
        tmp(8) = "Taste auf irgendeiner Fernbedienung drücken+halten"
        tmp(9) = "Taste auf irgendeiner Fernbedienung drücken+loslassen"

        Return tmp
    End Function

    ''' <summary>
    ''' Indexed by event ID 0-9, and only flagged events are raised. An EventID outside 0-9 in
    ''' EventLoadedToDefinitionList or SetEventNeeded throws IndexOutOfRangeException.
    ''' </summary>
    Dim EventIsNeeded(9) As Boolean
    Public Sub DefinitionListCleared() Implements IInput.DefinitionListCleared
        For i As Integer = 0 To EventIsNeeded.Length - 1
            EventIsNeeded(i) = False
        Next
    End Sub

    Public Sub EventLoadedToDefinitionList(ByRef TheEvent As X10Interfaces.StrucEvent) Implements X10Interfaces.IInput.EventLoadedToDefinitionList
        EventIsNeeded(TheEvent.EventID) = True
    End Sub

    Public Shared Sub SetEventNeeded(ByVal EventID As Integer)
        mInstance.EventIsNeeded(EventID) = True
    End Sub

    ''' <summary>
    ''' If the global handler returns True, the press is consumed: mLastRemoteID is not updated and
    ''' no host event is raised. Combined events 3/8 fire on both Down and Hold, and 4/9 on both
    ''' Down and Up. Example: a Down on remote 2, button 12, with events 0 and 5 needed, raises
    ''' "2&amp;12" and "12".
    ''' </summary>
    Private Sub Remotes_ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState) Handles Remotes.ButtonEvent
        If AlternativeRemoteHandler Is Nothing OrElse Not AlternativeRemoteHandler.ButtonEvent(xRemoteID, xButton, xButtonState) Then
            mLastRemoteID = xRemoteID
            Select Case xButtonState
                Case ButtonState.Down
                    If EventIsNeeded(0) Then Host.EventRaised(New StrucEvent(MyPluginID, 0, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(3) Then Host.EventRaised(New StrucEvent(MyPluginID, 3, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(4) Then Host.EventRaised(New StrucEvent(MyPluginID, 4, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(5) Then Host.EventRaised(New StrucEvent(MyPluginID, 5, CInt(xButton)))
                    If EventIsNeeded(8) Then Host.EventRaised(New StrucEvent(MyPluginID, 8, CInt(xButton)))
                    If EventIsNeeded(9) Then Host.EventRaised(New StrucEvent(MyPluginID, 9, CInt(xButton)))
                Case ButtonState.Hold
                    If EventIsNeeded(1) Then Host.EventRaised(New StrucEvent(MyPluginID, 1, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(3) Then Host.EventRaised(New StrucEvent(MyPluginID, 3, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(6) Then Host.EventRaised(New StrucEvent(MyPluginID, 6, CInt(xButton)))
                    If EventIsNeeded(8) Then Host.EventRaised(New StrucEvent(MyPluginID, 8, CInt(xButton)))
                Case ButtonState.Up
                    If EventIsNeeded(2) Then Host.EventRaised(New StrucEvent(MyPluginID, 2, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(4) Then Host.EventRaised(New StrucEvent(MyPluginID, 4, xRemoteID & "&" & CInt(xButton)))
                    If EventIsNeeded(7) Then Host.EventRaised(New StrucEvent(MyPluginID, 7, CInt(xButton)))
                    If EventIsNeeded(9) Then Host.EventRaised(New StrucEvent(MyPluginID, 9, CInt(xButton)))
            End Select
        End If
    End Sub
#End Region
#End Region

End Class
