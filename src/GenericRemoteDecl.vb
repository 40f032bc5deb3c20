Option Strict On
Option Explicit On

''' <summary>
''' Undefined is 0, so it is the value of a state that was never assigned. Reordering the members
''' changes the numbers of Down, Up and Hold.
''' </summary>
Public Enum ButtonState
    Undefined
    Down
    Up
    Hold
End Enum
''' <summary>
''' Standard Buttons used by Plugins
''' If a plugin does not support a specific button, it
''' can change it to something else. (i.e. join the ChannelUp/VolumeUp)
''' </summary>
Public Enum GRButtons
    ''' <summary>
    ''' Members carry implicit numbers in declaration order, so Undefined is 0 and the default of an
    ''' unset field. Inserting or reordering a member shifts every later value; if these numbers are
    ''' ever stored or exchanged between host and plugins, add new members at the end only.
    ''' </summary>
    Undefined

    OK
    CancelBack

    Up
    Down
    Left
    Right

    Power

    ''' <summary>
    ''' D0 through D9 are consecutive, so D0 + n gives digit n. For example, D0 is 8 and D0 + 5 is
    ''' D5, which is 13. Keep these ten together and in order.
    ''' </summary>
    D0
    D1
    D2
    D3
    D4
    D5
    D6
    D7
    D8
    D9

    VolumeUp
    VolumeDown
    ChannelUp
    ChannelDown
    ChannelSearch
    Mute

    Cancel
    Back
    Delete

    MediaPlay
    MediaPause
    MediaStop
    MediaNext
    MediaPrevious
    MediaFastForward
    MediaRewind
    MediaRecord

    FullScreen

    Red
    Green
    Yellow
    Blue

    DVDAudio
    DVDMenu

    Text
    TV
    LiveTV
    RecTV
    VCR
    DVD
    Music
    Radio
    Video
    Audio
    Photo
    TVPreview
    ChannelList
    VideoDesktop
    Setup
    Rename
    Snapshot
    AcquireImage
    EditImage
    TVGuide

    Info
    Start
    Star
    Hash

    ''' <summary>
    ''' A through F are consecutive, so A + n gives the nth letter, with A as 0.
    ''' </summary>
    A
    B
    C
    D
    E
    F

    Book
    Hand
    Bookmark

    Resize
    MouseUp
    MouseDown
    MouseLeft
    MouseRight
    MouseLeftUp
    MouseRightUp
    MouseLeftDown
    MouseRightDown
    MouseRightButton
    MouseLeftButton

    AddDelete
    Tab
    Web
    Menu
    Switch
    Clear
    Enter

    PC
    RC
End Enum
''' <summary>
''' Implement this interface into the Caller Application
''' </summary>
Public Interface IAlternativeRemoteHandler
    ''' <summary>
    ''' Takes the same three values as IRemote.ButtonEvent, so a plugin can pass them on unchanged.
    ''' </summary>
    Function ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState) As Boolean
End Interface
''' <summary>
''' Interface for the plugins to connect to the Host
''' </summary>
Public Interface IRemote
    ''' <summary>
    ''' Raised when a Button has been pressed/released
    ''' </summary>
    Event ButtonEvent(ByVal xRemoteID As Integer, ByVal xButton As GRButtons, ByVal xButtonState As ButtonState)
    ''' <summary>
    ''' Get the Remote ID
    ''' </summary>
    ''' <remarks>Returns the RemoteID that is set in the constructor</remarks>
    ReadOnly Property RemoteID() As Integer
    ''' <summary>
    ''' Get the Remote TypeID
    ''' </summary>
    ''' <remarks>This should be a unique number</remarks>
    ReadOnly Property TypeID() As Integer
    ''' <summary>
    ''' Get the current Settings
    ''' </summary>
    ''' <returns>The current settings</returns>
    ''' <remarks>Used to Export(backup) the Settings</remarks>
    Function GetSettings() As String
    ''' <summary>
    ''' Enable the Remote/Plugin
    ''' </summary>
    ''' <param name="xHost">The Host which controls this plugin</param>
    Sub LoadRemote(ByVal xHost As X10Interfaces.IHost)
    ''' <summary>
    ''' Disable the Remote/Plugin
    ''' </summary>
    Sub UnloadRemote()

    ''' <summary>
    ''' If set, use this option to fire the ButtonEvents to
    ''' </summary>
    ''' <remarks>mainly applicable to "in-process" remotes</remarks>
    Property AlternativeController() As IAlternativeRemoteHandler

    ''' <summary>
    ''' The Caption to display for this Remote
    ''' </summary>
    ''' <returns>The text to display as caption</returns>
    ''' <remarks>i.e. Name of Remote/Plugin and some settings specific information</remarks>
    Function ToString() As String

    ''' <summary>
    ''' If TRUE, Sub ShowOptions should do something useful
    ''' </summary>
    ''' <remarks>If FALSE, Raize an Exception</remarks>
    ReadOnly Property HasOptionWindow() As Boolean
    ''' <summary>
    ''' Show a Window to set the Options
    ''' </summary>
    ''' <remarks>Sub must be supported if HasOptionWindow is enabled, otherwise raize an exception</remarks>
    Sub ShowOptions()
End Interface


''' <summary>
''' GetInstance can receive a string from IRemote.GetSettings to restore that remote. An empty
''' string means default settings.
''' </summary>
Public Interface IRemoteInformation
    ''' <summary>
    ''' Get The displayname of the Remote
    ''' </summary>
    ReadOnly Property Name() As String
    ''' <summary>
    ''' Get the TypeID of the remote
    ''' </summary>
    ''' <remarks>This must be the same for all RemoteID's</remarks>
    ReadOnly Property TypeID() As Integer

    ''' <summary>
    ''' Get a image of Maximum 32x32 pixels
    ''' </summary>
    ''' <remarks>This image should reflect the remote caption</remarks>
    ReadOnly Property Picture() As System.Drawing.Image

    ''' <summary>
    ''' Convert the Information into a displayable text
    ''' </summary>
    ''' <remarks>Mainly used to debug/diagnose the Remote</remarks>
    Function ToString() As String
    ''' <summary>
    ''' Get an instance of the IRemote plugin
    ''' </summary>
    ''' <param name="RemoteID">Indicate the new RemoteID</param>
    ''' <param name="WithSettings">Settings to start the remote</param>
    ''' <returns>An instance of the IRemote Interface</returns>
    ''' <remarks>If WithSettings is empty, Default Settings should be used</remarks>
    Function GetInstance(ByVal RemoteID As Integer, ByVal WithSettings As String) As IRemote
End Interface
