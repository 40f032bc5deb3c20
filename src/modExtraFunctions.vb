Imports X10Interfaces

Public Module modExtraFunctions
    Public Sub DoAddNewDef(ByVal EventID As Integer)
        'Event 29, NewPluginDefinition
        Dim xDefinDialog As New dlgRecord
        ' Returns at once. The definition is created in ExDoAddNewDef when a Down press arrives.
        xDefinDialog.GetKey(AddressOf ExDoAddNewDef, ButtonState.Down, EventID)
    End Sub
    Public Sub ExDoAddNewDef(ByVal Key As StrucKey, ByVal EventID As Integer)
        'Eine neue Definition hinzufügen - initialisieren
        Dim xDefin As StrucDefinition = CType(clsGenericRemote.AdvancedController, IDefinitionControlling).GetDefinitionWithoutInput()
        If xDefin Is Nothing Then Exit Sub
        'Event festlegen
        xDefin.Input = New StrucEvent(clsGenericRemote.MyPluginID, EventID)
        ' For event IDs above 4 the remote ID is stored as 0.
        clsGenericRemote.SetEventProperties(xDefin.Input, If(EventID > 4, 0, Key.RemoteID), Key.Button)
        'Definition hinzufügen
        CType(clsGenericRemote.AdvancedController, IDefinitionControlling).AddDefinition(xDefin, True)
    End Sub
    Public Function GetNumberFromButton(ByVal xButton As GRButtons) As Integer
        If xButton < GRButtons.D0 Then Return -1
        If xButton > GRButtons.D9 Then Return -1
        ' D0 gives 0 and each later member one more. Values outside D0..D9 give -1.
        Return xButton - GRButtons.D0
    End Function
End Module
