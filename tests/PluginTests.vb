Imports X10GenericRemote

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the plug-in as a host does: LoadPlugin with a TestHost, presses through the stand-in
''' remote in the Plugins folder, and the plug-in's own windows.
''' </summary>
Public Class PluginTests
    Implements IDisposable, IAlternativeRemoteHandler

    ''' <summary>
    ''' xUnit makes a new instance per test, but clsGenericRemote keeps shared state such as TheHost
    ''' and LoadedRemotes, which is why parallel runs are switched off.
    ''' </summary>
    Private Host As New TestHost
    Private Plugin As New clsGenericRemote
    ' What this test's alternative handler answers, and the presses it got.
    Private HandlerResult As Boolean
    Private HandlerPresses As Integer

    Public Sub New()
        ' Each test starts without saved settings; File.Delete does not throw when the file is
        ' missing.
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.txt"))
        ' Set after the delete, this keeps the first-start question away; FirstStartAsksOnce
        ' deletes the file again to see that question.
        Settings.Setting("GRDontAskForCreateFB") = "True"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Copied first because closing a form takes it out of Application.OpenForms while the loop
        ' runs.
        For Each xForm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            xForm.Close()
        Next
        ' A set TheHost is taken as the sign that the plug-in is still loaded, so a test that
        ' already unloaded it is not unloaded twice.
        If clsGenericRemote.TheHost IsNot Nothing Then Plugin.UnloadPlugin()
    End Sub

    Private Function ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState) As Boolean Implements IAlternativeRemoteHandler.ButtonEvent
        ' True in HandlerResult takes the press, and StandInRemote.Press then raises no
        ' ButtonEvent.
        HandlerPresses += 1
        Return HandlerResult
    End Function

    ''' <summary>
    ''' Loads the plug-in with the given saved remotes (RemoteID|TypeID|Settings&amp;...).
    ''' </summary>
    Private Sub Load(ByVal SavedRemotes As String)
        Settings.Setting("GROpenFBs") = SavedRemotes
        Plugin.LoadPlugin(Host)
    End Sub

    ''' <summary>
    ''' A press on the stand-in remote with that ID, as its device would send it.
    ''' </summary>
    Private Sub Press(ByVal RemoteID As Integer, ByVal Button As GRButtons, ByVal State As ButtonState)
        ' Late bound through CObj, since Press is a member of StandInRemote and not of IRemote;
        ' Item takes the RemoteID, not a position.
        CObj(clsGenericRemote.LoadedRemotes.Item(RemoteID)).Press(Button, State)
    End Sub

    ''' <summary>
    ''' Runs Action on each modal window that Run opens, from a timer inside its message loop, and
    ''' returns how many there were.
    ''' </summary>
    Private Function Answer(ByVal Action As Action(Of Form), ByVal Run As Action) As Integer
        Dim xCount As Integer = 0
        ' A modal window runs its own message loop on this thread, so Run does not return until
        ' the window closes; this Forms timer ticks inside that loop and can act on the window.
        Dim xTimer As New Timer With {.Interval = 100}
        AddHandler xTimer.Tick, Sub()
                                    For Each xForm As Form In Application.OpenForms
                                        ' One window is handled per tick: Exit For leaves before
                                        ' the closed form changes OpenForms, and a window opened
                                        ' from it, such as a message after an InputBox, is met on
                                        ' a later tick; a window that Action leaves open is
                                        ' counted again on each tick.
                                        If xForm.Modal AndAlso xForm.Visible Then xCount += 1 : Action(xForm) : Exit For
                                    Next
                                End Sub
        xTimer.Start()
        Try
            Run()
        Finally
            ' Disposed even when an assertion throws, so no timer ticks into the next test.
            xTimer.Dispose()
        End Try
        Return xCount
    End Function

    Private Shared Sub CloseIt(ByVal xForm As Form)
        xForm.Close()
    End Sub

    ''' <summary>
    ''' Opens the plug-in's options as the host does and returns the named control.
    ''' </summary>
    Private Function OptionsControl(ByVal Name As String) As Control
        Plugin.ShowOptions()
        ' The options window stays open after ShowOptions returns; Find searches nested controls,
        ' and (0) throws when the name is absent.
        Return Application.OpenForms("frmOptions").Controls.Find(Name, True)(0)
    End Function

#Region "Load and unload"
    <Fact>
    Public Sub LoadRestoresSavedRemotesAndUnloadSavesThem()
        Load("3|1|Wohnzimmer&")
        ' The settings "Wohnzimmer" reach the remote, and unloading writes the same string back.
        Assert.Equal("Wohnzimmer", clsGenericRemote.LoadedRemotes.Item(3).GetSettings)
        Plugin.UnloadPlugin()
        Assert.Equal("3|1|Wohnzimmer&", Settings.Setting("GROpenFBs"))
    End Sub

    <Fact>
    Public Sub LoadDropsARemoteWhoseTypeIsMissing()
        ' TypeID 99 has no type, so one window is shown and closed, and only remote 3 is loaded.
        Assert.Equal(1, Answer(AddressOf CloseIt, Sub() Load("4|99|Küche&3|1|Wohnzimmer&")))
        Assert.Equal(New Integer() {3}, clsGenericRemote.LoadedRemotes.Select(Function(r) r.RemoteID))
    End Sub

    <Fact>
    Public Sub FirstStartAsksOnce()
        IO.File.Delete(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.txt"))
        ' With the file gone the question comes once; a fresh instance loaded after the unload
        ' shows no window.
        Assert.Equal(1, Answer(AddressOf CloseIt, Sub() Plugin.LoadPlugin(Host)))
        Plugin.UnloadPlugin()
        Plugin = New clsGenericRemote
        Assert.Equal(0, Answer(AddressOf CloseIt, Sub() Plugin.LoadPlugin(Host)))
    End Sub
#End Region

#Region "Options"
    <Fact>
    Public Sub HinzufügenAddsTheChosenTypeUnderAFreeID()
        Load("1|1|A&3|1|B&")
        Dim cmdHinzufügen As Button = OptionsControl("cmdHinzufügen")
        ' Abbrechen adds nothing.
        Assert.Equal(1, Answer(AddressOf CloseIt, AddressOf cmdHinzufügen.PerformClick))
        Assert.Equal(2, clsGenericRemote.LoadedRemotes.Count)
        Dim xChoose = Sub(xForm As Form)
                          Dim lstTypes As ListView = xForm.Controls.Find("lstTypes", True)(0)
                          Assert.Equal(New String() {clsGenericRemote.AvailableTypes.Item(1).Name}, lstTypes.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                          lstTypes.Items(0).Selected = True
                          xForm.AcceptButton.PerformClick()
                      End Sub
        Assert.Equal(1, Answer(xChoose, AddressOf cmdHinzufügen.PerformClick))
        ' With IDs 1 and 3 taken the new remote gets 4, not the gap 2, with the settings
        ' "Tastatur" that GetInstance puts in for empty ones, and the list is saved at once,
        ' before any unload.
        Assert.Equal("1|1|A&3|1|B&4|1|Tastatur&", Settings.Setting("GROpenFBs"))
    End Sub

    <Fact>
    Public Sub HinzufügenWithoutRemoteTypesShowsAMessage()
        Host.AppPath = IO.Path.Combine(IO.Path.GetTempPath(), "GRNoTypes")
        ' An empty Plugins folder gives no remote types; CreateDirectory does nothing if the
        ' folder exists.
        IO.Directory.CreateDirectory(IO.Path.Combine(Host.AppPath, "Plugins"))
        Load("")
        Dim cmdHinzufügen As Button = OptionsControl("cmdHinzufügen")
        Assert.Equal(1, Answer(AddressOf CloseIt, AddressOf cmdHinzufügen.PerformClick))
        Assert.Equal(0, clsGenericRemote.LoadedRemotes.Count)
    End Sub

    <Fact>
    Public Sub SelectingARemoteEnablesItsButtonsAndLöschenRemovesIt()
        Load("1|1|A&2|1|B&")
        Dim lstFBs As ListBox = OptionsControl("lstFBs")
        Dim frm As Form = lstFBs.FindForm
        lstFBs.SelectedIndex = 0
        ' Selecting and then deselecting makes the selection handler, not the designer default,
        ' set the buttons.
        lstFBs.SelectedIndex = -1
        Assert.False(frm.Controls.Find("cmdOptions", True)(0).Enabled)
        lstFBs.SelectedIndex = 0
        Assert.True(frm.Controls.Find("cmdOptions", True)(0).Enabled)
        CType(frm.Controls.Find("cmdLöschen", True)(0), Button).PerformClick()
        Assert.Equal(New Integer() {2}, clsGenericRemote.LoadedRemotes.Select(Function(r) r.RemoteID))
    End Sub

    <Fact>
    Public Sub IDÄndernChecksTheNewID()
        Load("1|1|A&2|1|B&")
        Dim lstFBs As ListBox = OptionsControl("lstFBs")
        Dim cmdChangeID As Button = lstFBs.FindForm.Controls.Find("cmdChangeID", True)(0)
        lstFBs.SelectedIndex = 0
        ' In order: "abc" and the remote's own "1" bring no message, "0" and "2" (held by the
        ' other remote) bring one each, and "5" is taken.
        For Each xInput As String In New String() {"abc", "1", "0", "2", "5"}
            ' The InputBox gets the input; a message after it is closed.
            Dim xType = Sub(xForm As Form)
                            Dim xBoxes() As Control = xForm.Controls.OfType(Of TextBox).ToArray
                            ' A window without a TextBox is the message, so it is just closed.
                            If xBoxes.Length = 0 Then xForm.Close() : Exit Sub
                            xBoxes(0).Text = xInput
                            xForm.AcceptButton.PerformClick()
                        End Sub
            ' One window is the InputBox, so "0" counts 2 windows and 1 message.
            Dim xMessages As Integer = Answer(xType, AddressOf cmdChangeID.PerformClick) - 1
            Assert.Equal(If(xInput = "0" OrElse xInput = "2", 1, 0), xMessages)
        Next
        ' Remote 1 now has ID 5 and keeps its caption, shown as "5: A".
        Assert.Equal(New Integer() {2, 5}, clsGenericRemote.LoadedRemotes.Select(Function(r) r.RemoteID))
        Assert.Equal("5: A", lstFBs.Items(0).ToString)
        Assert.Equal("A", clsGenericRemote.LoadedRemotes.Item(5).GetSettings)
    End Sub

    <Fact>
    Public Sub GRExtensionsAsksTheHostForPlugin73()
        Load("")
        Dim cmdGRExtOptions As Button = OptionsControl("cmdGRExtOptions")
        ' With OptionsFound False a window follows, and with True none; both clicks ask for 73.
        Assert.Equal(1, Answer(AddressOf CloseIt, AddressOf cmdGRExtOptions.PerformClick))
        Host.OptionsFound = True
        Assert.Equal(0, Answer(AddressOf CloseIt, AddressOf cmdGRExtOptions.PerformClick))
        Assert.Equal(New Integer() {73, 73}, Host.OptionsAsked)
    End Sub

    <Fact>
    Public Sub OptionBoxesAreKeptForTheNextStart()
        Load("")
        Dim chkDefsAlwaysActive As CheckBox = OptionsControl("chkDefsAlwaysActive")
        Dim chkGetNumberForLastFB As CheckBox = chkDefsAlwaysActive.FindForm.Controls.Find("chkGetNumberForLastFB", True)(0)
        chkDefsAlwaysActive.Checked = True
        chkGetNumberForLastFB.Checked = False
        ' Dispose closes the options window and unloads, so the boxes are saved before a fresh
        ' instance loads them.
        Dispose()
        Plugin = New clsGenericRemote
        Plugin.LoadPlugin(Host)
        Assert.True(clsGenericRemote.DefinitionsAreAlwaysActive)
        ' With extensions not restricted to the last remote, the handler becomes global.
        Assert.Equal(0, clsGenericRemote.AutoSetAltController(Me))
    End Sub
#End Region

#Region "Events"
    <Fact>
    Public Sub EventCodesInBothRanges()
        ' Ten events; the tests treat 1 and 6 as the same event in the two ranges, with 6 and 7
        ' any-remote and 0 to 3 per remote.
        Assert.Equal(10, Plugin.GetEventList.Length)
        ' RemoteID 0 moves an event into the any-remote range, any other RemoteID out of it.
        Dim xEvent As New StrucEvent(clsGenericRemote.MyPluginID, 1)
        clsGenericRemote.SetEventProperties(xEvent, 0, GRButtons.D5)
        ' AdditionalInformation is the button alone ("13" for D5) in the any-remote range, and
        ' "RemoteID&button" in the other.
        Assert.Equal(New Object() {6, "13", """D5"" auf irgendeiner FB gehalten"}, New Object() {xEvent.EventID, xEvent.AdditionalInformation, xEvent.Description})
        Assert.Equal(0, clsGenericRemote.GetButtonAndRemoteID(xEvent).RemoteID)
        clsGenericRemote.SetEventProperties(xEvent, 3, GRButtons.OK)
        Assert.Equal(New Object() {1, "3&1", """OK"" auf FB 3 gehalten"}, New Object() {xEvent.EventID, xEvent.AdditionalInformation, xEvent.Description})
        Dim xKey As StrucKey = clsGenericRemote.GetButtonAndRemoteID(xEvent)
        Assert.Equal(New Object() {3, GRButtons.OK, "3&1"}, New Object() {xKey.RemoteID, xKey.Button, xKey.AddInfString})
        xEvent.AdditionalInformation = "3&1&2"
        Assert.True(clsGenericRemote.GetButtonAndRemoteID(xEvent) = StrucKey.Empty)
    End Sub

    <Fact>
    Public Sub StrucKeyOperators()
        Dim xKey As New StrucKey With {.RemoteID = 1, .Button = GRButtons.D5}
        Dim xOther As New StrucKey With {.RemoteID = 2, .Button = GRButtons.D5}
        ' Like compares the button only, while = and <> compare both RemoteID and button.
        Assert.True(xKey <> xOther AndAlso Not xKey = xOther AndAlso xKey Like xOther)
        xOther.Button = GRButtons.D6
        Assert.False(xKey Like xOther)
        xOther = xKey
        Assert.True(xKey = xOther AndAlso Not xKey <> xOther)
    End Sub

    <Fact>
    Public Sub GetNumberFromButtonGivesTheDigit()
        For n As Integer = 0 To 9
            ' D0 to D9 are consecutive in GRButtons, so D0 + n is digit n.
            Assert.Equal(n, GetNumberFromButton(GRButtons.D0 + n))
        Next
        Assert.Equal(-1, GetNumberFromButton(GRButtons.Power))
        Assert.Equal(-1, GetNumberFromButton(GRButtons.VolumeUp))
    End Sub

    <Fact>
    Public Sub PressesRaiseTheEventsInUse()
        Load("1|1|A&")
        For Each xID As Integer In New Integer() {0, 3, 7}
            ' Only events loaded to the definition list or marked needed are raised; three presses
            ' of D5 raise five events.
            Plugin.EventLoadedToDefinitionList(New StrucEvent(clsGenericRemote.MyPluginID, xID))
        Next
        clsGenericRemote.SetEventNeeded(6)
        For Each xState As ButtonState In New ButtonState() {ButtonState.Down, ButtonState.Hold, ButtonState.Up}
            Press(1, GRButtons.D5, xState)
        Next
        Assert.Equal(New String() {"0:1&13", "3:1&13", "3:1&13", "6:13", "7:13"}, Host.Raised.Select(Function(e) e.EventID & ":" & e.AdditionalInformation))
        Assert.Equal(1, clsGenericRemote.LastRemoteID)
        Plugin.DefinitionListCleared()
        Press(1, GRButtons.D5, ButtonState.Down)
        ' After DefinitionListCleared a press raises nothing more.
        Assert.Equal(5, Host.Raised.Count)
    End Sub

    <Fact>
    Public Sub AGlobalHandlerGetsEachPressFirst()
        Load("1|1|A&2|1|B&")
        Plugin.EventLoadedToDefinitionList(New StrucEvent(clsGenericRemote.MyPluginID, 5))
        Press(1, GRButtons.D5, ButtonState.Down)
        ' RemoteID 0 sets a global handler, and a second handler is then refused.
        Assert.True(clsGenericRemote.SetAltController(Me, 0))
        Assert.False(clsGenericRemote.SetAltController(New dlgRecord))
        HandlerResult = True
        Press(2, GRButtons.D5, ButtonState.Down)
        ' A press the handler takes leaves LastRemoteID at 1; one it passes on sets it to 2.
        Assert.Equal(1, clsGenericRemote.LastRemoteID)
        HandlerResult = False
        Press(2, GRButtons.D5, ButtonState.Down)
        Assert.Equal(2, clsGenericRemote.LastRemoteID)
        ' Two presses reached the handler, and two events reached the host: the one before the
        ' handler was set and the one it passed on.
        Assert.Equal(New Object() {2, 2}, New Object() {HandlerPresses, Host.Raised.Count})
        Assert.False(clsGenericRemote.RemoveAltController(New dlgRecord))
        ' Only the handler that is set can be removed; afterwards the slot is free again.
        Assert.True(clsGenericRemote.AutoRemoveAltController(Me, 0))
        Assert.True(clsGenericRemote.SetAltController(Me))
    End Sub

    <Fact>
    Public Sub ARemotesHandlerTakesOnlyItsPresses()
        Load("1|1|A&2|1|B&")
        Assert.False(clsGenericRemote.SetAltController(Me, 9))
        Press(2, GRButtons.D5, ButtonState.Down)
        ' Extensions are restricted to the last remote by default, so the handler goes to remote 2.
        Assert.Equal(2, clsGenericRemote.AutoSetAltController(Me))
        ' A second call with the handler already set gives -1.
        Assert.Equal(-1, clsGenericRemote.AutoSetAltController(Me))
        HandlerResult = True
        Press(1, GRButtons.D5, ButtonState.Down)
        Press(2, GRButtons.D5, ButtonState.Down)
        ' Remote 2's handler sees only remote 2's press.
        Assert.Equal(1, HandlerPresses)
        Assert.False(clsGenericRemote.RemoveAltController(New dlgRecord, 2))
        Assert.False(clsGenericRemote.AutoRemoveAltController(Me, -1))
        ' Removal needs the same handler and the remote it was set for.
        Assert.True(clsGenericRemote.AutoRemoveAltController(Me, 2))
        Press(2, GRButtons.D5, ButtonState.Down)
        Assert.Equal(1, HandlerPresses)
    End Sub

    <Fact>
    Public Sub CatchAddinfoRecordsTheReleasedKey()
        Load("1|1|A&2|1|B&")
        Dim xPress = Sub(xForm As Form) Press(2, GRButtons.D5, ButtonState.Up)
        Dim xEvent As New StrucEvent(clsGenericRemote.MyPluginID, 2)
        ' xPress does not close the window, so the released key must end CatchAddinfo's dialog for
        ' Run to return.
        Answer(xPress, Sub() Plugin.CatchAddinfo(xEvent, False))
        ' Event 2 gets remote 2 and D5 as "2&13".
        Assert.Equal(New Object() {2, "2&13"}, New Object() {xEvent.EventID, xEvent.AdditionalInformation})
        ' An any-remote event stays one, whichever remote the key came from.
        xEvent = New StrucEvent(clsGenericRemote.MyPluginID, 7)
        Answer(xPress, Sub() Plugin.CatchAddinfo(xEvent, False))
        Assert.Equal(New Object() {7, "13", """D5"" auf irgendeiner FB losgelassen"}, New Object() {xEvent.EventID, xEvent.AdditionalInformation, xEvent.Description})
        ' Abbrechen leaves the event unchanged.
        Dim xResult As Boolean = True
        ' Closing the window gives False and leaves the event as it was.
        Assert.Equal(1, Answer(AddressOf CloseIt, Sub() xResult = Plugin.CatchAddinfo(xEvent, False)))
        Assert.False(xResult)
        Assert.Equal("13", xEvent.AdditionalInformation)
    End Sub

    <Fact>
    Public Sub DoAddNewDefAddsADefinitionForTheNextPress()
        Load("1|1|A&2|1|B&")
        DoAddNewDef(7)
        Press(2, GRButtons.D5, ButtonState.Up)
        ' A release adds nothing; the definition comes with the next Down press.
        Assert.Empty(Host.Added)
        Press(2, GRButtons.D5, ButtonState.Down)
        Dim xInput As StrucEvent = Host.Added.Single.Input
        ' The definition carries the plug-in ID that the test expects, 29, with event 7 and D5
        ' alone.
        Assert.Equal(New Object() {29, 7, "13"}, New Object() {xInput.PluginID, xInput.EventID, xInput.AdditionalInformation})
        ' The dialog has let go of the presses.
        Assert.True(clsGenericRemote.SetAltController(Me))
    End Sub
#End Region
End Class
