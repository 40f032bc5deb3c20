' Stand-in for a remote-control driver plug-in (a *.gr.dll): no device can be had here, so the
' presses are typed lines on standard input, "RemoteID Button State", for example "1 D5 Down".

Public Class StandInRemoteInformation
    Implements IRemoteInformation

    Public Const StandInTypeID As Integer = 1

    Public ReadOnly Property Name() As String Implements IRemoteInformation.Name
        Get
            Return "Stand-in-Fernbedienung (Tastatur)"
        End Get
    End Property

    Public ReadOnly Property TypeID() As Integer Implements IRemoteInformation.TypeID
        Get
            Return StandInTypeID
        End Get
    End Property

    Public ReadOnly Property Picture() As System.Drawing.Image Implements IRemoteInformation.Picture
        Get
            Return New System.Drawing.Bitmap(32, 32)
        End Get
    End Property

    Public Overrides Function ToString() As String Implements IRemoteInformation.ToString
        Return Name
    End Function

    Public Function GetInstance(ByVal RemoteID As Integer, ByVal WithSettings As String) As IRemote Implements IRemoteInformation.GetInstance
        If String.IsNullOrEmpty(WithSettings) Then WithSettings = "Tastatur"
        Return New StandInRemote(RemoteID, WithSettings)
    End Function
End Class

Public Class StandInRemote
    Implements IRemote

    ' The loaded stand-in remotes by RemoteID, and the one thread that reads standard input.
    Private Shared ReadOnly Loaded As New Dictionary(Of Integer, StandInRemote)
    Private Shared Reader As Threading.Thread

    Private ReadOnly mRemoteID As Integer
    Private mCaption As String

    Public Event ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState) Implements IRemote.ButtonEvent
    Public Property AlternativeController() As IAlternativeRemoteHandler Implements IRemote.AlternativeController

    Public Sub New(ByVal RemoteID As Integer, ByVal Caption As String)
        mRemoteID = RemoteID
        mCaption = Caption
    End Sub

    Public ReadOnly Property RemoteID() As Integer Implements IRemote.RemoteID
        Get
            Return mRemoteID
        End Get
    End Property

    Public ReadOnly Property TypeID() As Integer Implements IRemote.TypeID
        Get
            Return StandInRemoteInformation.StandInTypeID
        End Get
    End Property

    Public Function GetSettings() As String Implements IRemote.GetSettings
        Return mCaption
    End Function

    Public Sub LoadRemote(ByVal xHost As X10Interfaces.IHost) Implements IRemote.LoadRemote
        SyncLock Loaded
            Loaded(mRemoteID) = Me
            If Reader Is Nothing Then
                Reader = New Threading.Thread(AddressOf ReadPresses)
                Reader.IsBackground = True
                Reader.Start()
            End If
        End SyncLock
    End Sub

    Public Sub UnloadRemote() Implements IRemote.UnloadRemote
        SyncLock Loaded
            If Loaded.ContainsKey(mRemoteID) AndAlso Loaded(mRemoteID) Is Me Then Loaded.Remove(mRemoteID)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads "RemoteID Button State" lines until standard input ends; a line it can't read is
    ''' ignored.
    ''' </summary>
    Private Shared Sub ReadPresses()
        Dim xLine As String = Console.In.ReadLine()
        Do Until xLine Is Nothing
            Dim xParts() As String = xLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim xID As Integer, xButton As GRButtons, xState As ButtonState
            Dim xRemote As StandInRemote = Nothing
            If xParts.Length = 3 AndAlso Integer.TryParse(xParts(0), xID) AndAlso [Enum].TryParse(xParts(1), True, xButton) AndAlso [Enum].TryParse(xParts(2), True, xState) Then
                SyncLock Loaded
                    Loaded.TryGetValue(xID, xRemote)
                End SyncLock
                If xRemote IsNot Nothing Then xRemote.Press(xButton, xState)
            End If
            xLine = Console.In.ReadLine()
        Loop
    End Sub

    ''' <summary>
    ''' A press goes to the AlternativeController first where one is set; ButtonEvent is raised
    ''' when none is set or it returns False.
    ''' </summary>
    Public Sub Press(ByVal xButton As GRButtons, ByVal xButtonState As ButtonState)
        If AlternativeController Is Nothing OrElse Not AlternativeController.ButtonEvent(mRemoteID, xButton, xButtonState) Then
            RaiseEvent ButtonEvent(mRemoteID, xButton, xButtonState)
        End If
    End Sub

    Public Overrides Function ToString() As String Implements IRemote.ToString
        Return mRemoteID & ": " & mCaption
    End Function

    Public ReadOnly Property HasOptionWindow() As Boolean Implements IRemote.HasOptionWindow
        Get
            Return True
        End Get
    End Property

    Public Sub ShowOptions() Implements IRemote.ShowOptions
        Dim xCaption As String = InputBox("Bitte geben Sie die Beschriftung der Fernbedienung ein.", "Optionen", mCaption)
        If xCaption <> "" Then mCaption = xCaption
    End Sub
End Class
