' Options window that lists the remotes loaded in clsGenericRemote and lets the user add, delete,
' configure or re-ID them, set two shared flags and open the options of plugin 73. Every list
' change is applied to both lstFBs and clsGenericRemote.mInstance, so the list mirrors the loaded
' remotes. Each checkbox change writes its flag to the shared field and to Settings at once.
Imports System.Windows.Forms
Imports X10Interfaces

Friend Class frmOptions
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call RefreshList()
        ' Assigning Checked raises CheckedChanged when the value differs, which writes the same
        ' value back to Settings.
        chkDefsAlwaysActive.Checked = clsGenericRemote.mDefinitionsAreAlwaysActive
        chkGetNumberForLastFB.Checked = clsGenericRemote.mRestrictExtensionsToLastRemote
    End Sub

    Private Sub RefreshList()
        lstFBs.Items.Clear()
        For Each xElement As IRemote In clsGenericRemote.LoadedRemotes
            lstFBs.Items.Add(xElement)
        Next
    End Sub

    Private Sub cmdLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLöschen.Click
        If lstFBs.SelectedIndex = -1 Then Exit Sub
        Dim xElement As IRemote = lstFBs.SelectedItem
        lstFBs.Items.RemoveAt(lstFBs.SelectedIndex)
        clsGenericRemote.mInstance.RemoveRemote(xElement)
    End Sub

    Private Sub cmdHinzufügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinzufügen.Click
        clsGenericRemote.mInstance.AddNewRemote()
        RefreshList()
    End Sub

	Private Sub cmdChangeID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeID.Click
		If lstFBs.SelectedIndex = -1 Then Exit Sub
		Dim xElement As IRemote = lstFBs.SelectedItem
		Dim xNewID As String = InputBox("Bitte geben Sie die neue ID ein.", "ID ändern", xElement.RemoteID)
		' Non-numeric input or the current ID ends silently. For a remote with ID 3, entering 3
		' changes nothing, 0 is rejected below, and 5 goes on if no loaded remote has ID 5.
		If Not IsNumeric(xNewID) OrElse CDbl(xNewID) = xElement.RemoteID Then Exit Sub
		If CInt(xNewID) < 1 Then
			MessageBox.Show("Nur Zahlen über 1 erlaubt!")
			Exit Sub
		End If
		If clsGenericRemote.LoadedRemotes.Contains(CInt(xNewID)) Then
			MessageBox.Show("Eine Fernbedienung mit dieser ID existert leider bereits!")
			Exit Sub
		End If
		' The ID is not changed in place. Settings, type and list position are saved, the old
		' remote is removed, and a new instance of the same type is built from those settings
		' under the new ID.
		Dim xLoadInf As String = xElement.GetSettings
		Dim xID As Integer = lstFBs.SelectedIndex
		Dim xRC As Integer = xElement.TypeID
		lstFBs.Items.RemoveAt(xID)
		clsGenericRemote.mInstance.RemoveRemote(xElement)
		xElement = clsGenericRemote.AvailableTypes(xRC).GetInstance(CInt(xNewID), xLoadInf)
		' The old remote is already removed here, so a failed creation leaves neither the old nor
		' a new remote loaded.
		If xElement Is Nothing Then
			MessageBox.Show("Schwerwiegender Fehler beim Ändern der ID, die " & _
			"Fernbedienung wurde hierdurch leider ganz gelöscht. Bitte fügen Sie sie " & _
			"neu hinzu.")
			Exit Sub
		End If
		clsGenericRemote.mInstance.LoadRemote(xElement)
		' Inserting at the saved index keeps the list order and reselects the remote.
		lstFBs.Items.Insert(xID, xElement)
		lstFBs.SelectedIndex = xID
	End Sub

    Private Sub chkDefsAlwaysActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefsAlwaysActive.CheckedChanged
        clsGenericRemote.mDefinitionsAreAlwaysActive = chkDefsAlwaysActive.Checked
        Settings.Setting("DefinitionsAreAlwaysActive") = chkDefsAlwaysActive.Checked.ToString
    End Sub

    Private Sub chkGetNumberForLastFB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGetNumberForLastFB.CheckedChanged
        clsGenericRemote.mRestrictExtensionsToLastRemote = chkGetNumberForLastFB.Checked
        Settings.Setting("RestrictExtensionsToLastRemote") = chkGetNumberForLastFB.Checked.ToString
    End Sub

    Private Sub cmdSchließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchließen.Click
        Me.Close()
    End Sub

    Private Sub cmdGRExtOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGRExtOptions.Click
        'Suchen, ob das GRExtensions-Plugin geladen ist
        If Not CType(clsGenericRemote.TheHost.GetAdvancedController, IPluginControlling).OpenPluginOptions(73) Then
            MessageBox.Show("Das Plugin ""GRExtensions"" (ID 73), das in der Datei " & _
            "X10GRExtensions.dll enthalten ist, ist nicht installiert oder aktiviert.")
        End If
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        If lstFBs.SelectedIndex = -1 Then Exit Sub
        Dim xElement As IRemote = lstFBs.SelectedItem
        If xElement Is Nothing Then Exit Sub
        xElement.ShowOptions()
    End Sub

    Private Sub lstFBs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFBs.SelectedIndexChanged
        ' With no selection, all three per-item buttons are disabled. Otherwise Options depends on
        ' whether the remote has an option window.
        If lstFBs.SelectedItem Is Nothing Then
            cmdChangeID.Enabled = False
            cmdLöschen.Enabled = False
            cmdOptions.Enabled = False
            Exit Sub
        End If
        Dim xElement As IRemote = lstFBs.SelectedItem
        cmdOptions.Enabled = xElement.HasOptionWindow
        cmdChangeID.Enabled = True
        cmdLöschen.Enabled = True
    End Sub
End Class
