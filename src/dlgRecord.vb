' Captures a single remote-control button press. GetKey registers the form with clsGenericRemote
' as alternative controller so that button events reach ButtonEvent; a matching event stores
' button and remote in keyResult and closes the form, and FormClosed unregisters it. One overload
' waits modally and returns the key, the other shows the form modelessly and reports through a
' delGotKey callback with the caller's event ID.
Imports System.Windows.Forms

Public Class dlgRecord
    Implements IAlternativeRemoteHandler
    Private keyResult As StrucKey
    Private delResult As delGotKey
    Private ReactTo As ButtonState
    Private mEventID As Integer
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' ReactTo works as a bit mask: an event is taken when its state shares any bit with it,
    ''' otherwise it is ignored and the form stays open. True is returned either way.
    ''' </summary>
    Public Function ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState) As Boolean Implements IAlternativeRemoteHandler.ButtonEvent
        'Wenn nach diesem Tastenzustand verlangt
        If (xButtonState And ReactTo) Then
            keyResult.Button = xButton
            keyResult.RemoteID = xRemoteID
            If Not delResult Is Nothing Then
                delResult(keyResult, mEventID)
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        Return True
    End Function
    Public Function GetKey(ByVal xReactTo As ButtonState) As StrucKey
        If Not clsGenericRemote.SetAltController(Me) Then Return StrucKey.Empty
        ReactTo = xReactTo
        'Versuchen, eine Taste mit einem Formular zu ermitteln
        Dim xresult As DialogResult = ShowDialog()
        ' Closing with the Cancel button yields Empty, with both fields -1; an OK close from
        ' ButtonEvent returns the captured key.
        If xresult = Windows.Forms.DialogResult.Cancel Then Return StrucKey.Empty
        Return keyResult
    End Function
    Public Sub GetKey(ByVal Callback As delGotKey, ByVal xReactTo As ButtonState, ByVal xEventID As Integer)
        ' Callback, mask and event ID are stored before registering, so an event arriving right
        ' after registration already finds them; if registration fails, nothing is shown and the
        ' callback is never called.
        delResult = Callback
        ReactTo = xReactTo
        mEventID = xEventID
        'Versuchen, eine Taste mit einem Formular zu ermitteln
        If Not clsGenericRemote.SetAltController(Me) Then Exit Sub
        Me.Show()
    End Sub

    Public Delegate Sub delGotKey(ByVal Key As StrucKey, ByVal EventID As Integer)

    Private Sub dlgRecord_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        clsGenericRemote.RemoveAltController(Me)
    End Sub
End Class

Public Structure StrucKey
    Public Button As GRButtons
    Public RemoteID As Integer

    Public Shared Empty As StrucKey
    Shared Sub New()
        Empty = New StrucKey
        Empty.Button = -1
        Empty.RemoteID = -1
    End Sub

    Public Shared Operator =(ByVal First As StrucKey, ByVal Second As StrucKey) As Boolean
        'True für Gleichheit
        If Not First.Button = Second.Button OrElse Not First.RemoteID = Second.RemoteID Then Return False
        Return True
    End Operator
    Public Shared Operator <>(ByVal First As StrucKey, ByVal Second As StrucKey) As Boolean
        If First.Button = Second.Button AndAlso First.RemoteID = Second.RemoteID Then Return False
        Return True
    End Operator
    ''' <summary>
    ''' Like compares the button only, ignoring RemoteID, while = needs both fields equal.
    ''' </summary>
    Public Shared Operator Like(ByVal First As StrucKey, ByVal Second As StrucKey) As Boolean
        Return First.Button = Second.Button
    End Operator

    Public ReadOnly Property AddInfString() As String
        Get
            ' Joins RemoteID and the button's integer value with "&": RemoteID 3 and button value
            ' 12 give "3&12".
            Return "" & RemoteID & "&" & CInt(Button)
        End Get
    End Property
End Structure
