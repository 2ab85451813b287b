' Receives the Windows Media Player control's COM events through the _WMPOCXEvents sink interface
' and re-raises each one on the AxWindowsMediaPlayer host passed to the constructor. Every
' callback follows one path: it copies the COM arguments into a new args object of the matching
' _WMPOCXEvents_*Event type, or into a plain EventArgs when the callback has no arguments. It then
' calls the host's corresponding RaiseOn method, with the host itself as sender. The only state is
' the host reference, set once at construction; the callbacks share nothing else and need no call
' order, so each can arrive whenever the COM player fires it.
Option Strict Off
Option Explicit On

Imports Bradanex
Imports System.Runtime.InteropServices

Namespace Global.AxWMPLib
''' <summary>
''' With ClassInterfaceType.None, no class interface is generated for COM, so the player reaches
''' this object only through the implemented _WMPOCXEvents interface, and the signatures below must
''' keep matching that interface exactly.
''' </summary>
<ClassInterface(ClassInterfaceType.None)> Public Class AxWindowsMediaPlayerEventMulticaster
    Implements WMPLib._WMPOCXEvents

    ''' <summary>
    ''' Host control that every callback forwards to; it is both the target of the RaiseOn call and
    ''' the sender passed with it, and it must be non-null before the first event arrives, since no
    ''' callback checks it.
    ''' </summary>
    Private parent As AxWindowsMediaPlayer

    ''' <summary>
    ''' Stores the host only; nothing here attaches this object to the player's event source, so
    ''' whatever code does that decides when callbacks start arriving.
    ''' </summary>
    Public Sub New(ByVal parent As AxWindowsMediaPlayer)
        MyBase.New()
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Methods are Overridable, so a subclass can intercept a single event; an override that does
    ''' not call MyBase leaves the host's matching event unraised. The domain string is passed
    ''' through unchanged, including Nothing.
    ''' </summary>
    Public Overridable Sub DomainChange(ByVal strDomain As String) Implements WMPLib._WMPOCXEvents.DomainChange
            Dim e As New _WMPOCXEvents_DomainChangeEvent(strDomain)
            parent.RaiseOnDomainChange(parent, e)
    End Sub

    ''' <summary>
    ''' Argument-less callbacks build a fresh EventArgs rather than reusing a shared instance, so
    ''' each raise gets its own object; the same pattern repeats for the other parameterless events
    ''' below.
    ''' </summary>
    Public Overridable Sub SwitchedToPlayerApplication() Implements WMPLib._WMPOCXEvents.SwitchedToPlayerApplication
            Dim e As New EventArgs
            parent.RaiseOnSwitchedToPlayerApplication(parent, e)
    End Sub

    Public Overridable Sub SwitchedToControl() Implements WMPLib._WMPOCXEvents.SwitchedToControl
            Dim e As New EventArgs
            parent.RaiseOnSwitchedToControl(parent, e)
    End Sub

    Public Overridable Sub PlayerDockedStateChange() Implements WMPLib._WMPOCXEvents.PlayerDockedStateChange
            Dim e As New EventArgs
            parent.RaiseOnPlayerDockedStateChange(parent, e)
    End Sub

    Public Overridable Sub PlayerReconnect() Implements WMPLib._WMPOCXEvents.PlayerReconnect
            Dim e As New EventArgs
            parent.RaiseOnPlayerReconnect(parent, e)
    End Sub

    ''' <summary>
    ''' Button, shift state and the X/Y position are copied into the args as received, with no unit
    ''' conversion or range check; the other mouse callbacks below keep the same four-value shape.
    ''' </summary>
    Public Overridable Sub Click(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer) Implements WMPLib._WMPOCXEvents.Click
            Dim e As New _WMPOCXEvents_ClickEvent(nButton, nShiftState, fX, fY)
            ' The mouse, keyboard and Error forwarders call RaiseOn...Event names, unlike the
            ' others, so a new forwarder must match the host's exact method name rather than
            ' assume one pattern.
            parent.RaiseOnClickEvent(parent, e)
    End Sub

    Public Overridable Sub DoubleClick(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer) Implements WMPLib._WMPOCXEvents.DoubleClick
            Dim e As New _WMPOCXEvents_DoubleClickEvent(nButton, nShiftState, fX, fY)
            parent.RaiseOnDoubleClickEvent(parent, e)
    End Sub

    Public Overridable Sub KeyDown(ByVal nKeyCode As Short, ByVal nShiftState As Short) Implements WMPLib._WMPOCXEvents.KeyDown
            Dim e As New _WMPOCXEvents_KeyDownEvent(nKeyCode, nShiftState)
            parent.RaiseOnKeyDownEvent(parent, e)
    End Sub

    ''' <summary>
    ''' KeyPress carries only the character code and no shift state, unlike KeyDown and KeyUp, so
    ''' handlers that need modifier keys must track them from those two events.
    ''' </summary>
    Public Overridable Sub KeyPress(ByVal nKeyAscii As Short) Implements WMPLib._WMPOCXEvents.KeyPress
            Dim e As New _WMPOCXEvents_KeyPressEvent(nKeyAscii)
            parent.RaiseOnKeyPressEvent(parent, e)
    End Sub

    Public Overridable Sub KeyUp(ByVal nKeyCode As Short, ByVal nShiftState As Short) Implements WMPLib._WMPOCXEvents.KeyUp
            Dim e As New _WMPOCXEvents_KeyUpEvent(nKeyCode, nShiftState)
            parent.RaiseOnKeyUpEvent(parent, e)
    End Sub

    Public Overridable Sub MouseDown(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer) Implements WMPLib._WMPOCXEvents.MouseDown
            Dim e As New _WMPOCXEvents_MouseDownEvent(nButton, nShiftState, fX, fY)
            parent.RaiseOnMouseDownEvent(parent, e)
    End Sub

    Public Overridable Sub MouseMove(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer) Implements WMPLib._WMPOCXEvents.MouseMove
            Dim e As New _WMPOCXEvents_MouseMoveEvent(nButton, nShiftState, fX, fY)
            parent.RaiseOnMouseMoveEvent(parent, e)
    End Sub

    Public Overridable Sub MouseUp(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer) Implements WMPLib._WMPOCXEvents.MouseUp
            Dim e As New _WMPOCXEvents_MouseUpEvent(nButton, nShiftState, fX, fY)
            parent.RaiseOnMouseUpEvent(parent, e)
    End Sub

    ''' <summary>
    ''' The IWMPSyncDevice is passed straight to the args constructor without inspection; the other
    ''' device callbacks below do the same, adding their status, state, result or media values.
    ''' </summary>
    Public Overridable Sub DeviceConnect(ByVal pDevice As WMPLib.IWMPSyncDevice) Implements WMPLib._WMPOCXEvents.DeviceConnect
            Dim e As New _WMPOCXEvents_DeviceConnectEvent(pDevice)
            parent.RaiseOnDeviceConnect(parent, e)
    End Sub

    Public Overridable Sub DeviceDisconnect(ByVal pDevice As WMPLib.IWMPSyncDevice) Implements WMPLib._WMPOCXEvents.DeviceDisconnect
            Dim e As New _WMPOCXEvents_DeviceDisconnectEvent(pDevice)
            parent.RaiseOnDeviceDisconnect(parent, e)
    End Sub

    Public Overridable Sub DeviceStatusChange(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal newStatus As WMPLib.WMPDeviceStatus) Implements WMPLib._WMPOCXEvents.DeviceStatusChange
            Dim e As New _WMPOCXEvents_DeviceStatusChangeEvent(pDevice, newStatus)
            parent.RaiseOnDeviceStatusChange(parent, e)
    End Sub

    Public Overridable Sub DeviceSyncStateChange(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal newState As WMPLib.WMPSyncState) Implements WMPLib._WMPOCXEvents.DeviceSyncStateChange
            Dim e As New _WMPOCXEvents_DeviceSyncStateChangeEvent(pDevice, newState)
            parent.RaiseOnDeviceSyncStateChange(parent, e)
    End Sub

    ''' <summary>
    ''' The failing media item arrives as a late-bound Object, so handlers must cast it to the
    ''' interface they expect; the rip and burn media-error callbacks below follow the same shape.
    ''' </summary>
    Public Overridable Sub DeviceSyncError(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal pMedia As Object) Implements WMPLib._WMPOCXEvents.DeviceSyncError
            Dim e As New _WMPOCXEvents_DeviceSyncErrorEvent(pDevice, pMedia)
            parent.RaiseOnDeviceSyncError(parent, e)
    End Sub

    ''' <summary>
    ''' The result code is forwarded as a plain Integer; no failure value is turned into an
    ''' exception here, so handlers must test it themselves.
    ''' </summary>
    Public Overridable Sub CreatePartnershipComplete(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal hrResult As Integer) Implements WMPLib._WMPOCXEvents.CreatePartnershipComplete
            Dim e As New _WMPOCXEvents_CreatePartnershipCompleteEvent(pDevice, hrResult)
            parent.RaiseOnCreatePartnershipComplete(parent, e)
    End Sub

    ''' <summary>
    ''' Both 64-bit space estimates are passed through as Long without arithmetic, so no overflow
    ''' can arise in this method.
    ''' </summary>
    Public Overridable Sub DeviceEstimation(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal hrResult As Integer, ByVal qwEstimatedUsedSpace As Long, ByVal qwEstimatedSpace As Long) Implements WMPLib._WMPOCXEvents.DeviceEstimation
            Dim e As New _WMPOCXEvents_DeviceEstimationEvent(pDevice, hrResult, qwEstimatedUsedSpace, qwEstimatedSpace)
            parent.RaiseOnDeviceEstimation(parent, e)
    End Sub

    ''' <summary>
    ''' The rip state arrives as the typed WMPRipState enumeration, whereas OpenStateChange and
    ''' PlayStateChange further down receive raw Integers.
    ''' </summary>
    Public Overridable Sub CdromRipStateChange(ByVal pCdromRip As WMPLib.IWMPCdromRip, ByVal wmprs As WMPLib.WMPRipState) Implements WMPLib._WMPOCXEvents.CdromRipStateChange
            Dim e As New _WMPOCXEvents_CdromRipStateChangeEvent(pCdromRip, wmprs)
            parent.RaiseOnCdromRipStateChange(parent, e)
    End Sub

    Public Overridable Sub CdromRipMediaError(ByVal pCdromRip As WMPLib.IWMPCdromRip, ByVal pMedia As Object) Implements WMPLib._WMPOCXEvents.CdromRipMediaError
            Dim e As New _WMPOCXEvents_CdromRipMediaErrorEvent(pCdromRip, pMedia)
            parent.RaiseOnCdromRipMediaError(parent, e)
    End Sub

    Public Overridable Sub CdromBurnStateChange(ByVal pCdromBurn As WMPLib.IWMPCdromBurn, ByVal wmpbs As WMPLib.WMPBurnState) Implements WMPLib._WMPOCXEvents.CdromBurnStateChange
            Dim e As New _WMPOCXEvents_CdromBurnStateChangeEvent(pCdromBurn, wmpbs)
            parent.RaiseOnCdromBurnStateChange(parent, e)
    End Sub

    Public Overridable Sub CdromBurnMediaError(ByVal pCdromBurn As WMPLib.IWMPCdromBurn, ByVal pMedia As Object) Implements WMPLib._WMPOCXEvents.CdromBurnMediaError
            Dim e As New _WMPOCXEvents_CdromBurnMediaErrorEvent(pCdromBurn, pMedia)
            parent.RaiseOnCdromBurnMediaError(parent, e)
    End Sub

    Public Overridable Sub CdromBurnError(ByVal pCdromBurn As WMPLib.IWMPCdromBurn, ByVal hrError As Integer) Implements WMPLib._WMPOCXEvents.CdromBurnError
            Dim e As New _WMPOCXEvents_CdromBurnErrorEvent(pCdromBurn, hrError)
            parent.RaiseOnCdromBurnError(parent, e)
    End Sub

    Public Overridable Sub LibraryConnect(ByVal pLibrary As WMPLib.IWMPLibrary) Implements WMPLib._WMPOCXEvents.LibraryConnect
            Dim e As New _WMPOCXEvents_LibraryConnectEvent(pLibrary)
            parent.RaiseOnLibraryConnect(parent, e)
    End Sub

    ''' <summary>
    ''' Mirrors LibraryConnect with the same IWMPLibrary parameter, but uses its own args type so
    ''' handlers can tell the two events apart.
    ''' </summary>
    Public Overridable Sub LibraryDisconnect(ByVal pLibrary As WMPLib.IWMPLibrary) Implements WMPLib._WMPOCXEvents.LibraryDisconnect
            Dim e As New _WMPOCXEvents_LibraryDisconnectEvent(pLibrary)
            parent.RaiseOnLibraryDisconnect(parent, e)
    End Sub

    Public Overridable Sub FolderScanStateChange(ByVal wmpfss As WMPLib.WMPFolderScanState) Implements WMPLib._WMPOCXEvents.FolderScanStateChange
            Dim e As New _WMPOCXEvents_FolderScanStateChangeEvent(wmpfss)
            parent.RaiseOnFolderScanStateChange(parent, e)
    End Sub

    ''' <summary>
    ''' The collection index is forwarded untouched; this method does not check it against the
    ''' collection's size.
    ''' </summary>
    Public Overridable Sub StringCollectionChange(ByVal pdispStringCollection As Object, ByVal change As WMPLib.WMPStringCollectionChangeEventType, ByVal lCollectionIndex As Integer) Implements WMPLib._WMPOCXEvents.StringCollectionChange
            Dim e As New _WMPOCXEvents_StringCollectionChangeEvent(pdispStringCollection, change, lCollectionIndex)
            parent.RaiseOnStringCollectionChange(parent, e)
    End Sub

    Public Overridable Sub MediaCollectionMediaAdded(ByVal pdispMedia As Object) Implements WMPLib._WMPOCXEvents.MediaCollectionMediaAdded
            Dim e As New _WMPOCXEvents_MediaCollectionMediaAddedEvent(pdispMedia)
            parent.RaiseOnMediaCollectionMediaAdded(parent, e)
    End Sub

    Public Overridable Sub MediaCollectionMediaRemoved(ByVal pdispMedia As Object) Implements WMPLib._WMPOCXEvents.MediaCollectionMediaRemoved
            Dim e As New _WMPOCXEvents_MediaCollectionMediaRemovedEvent(pdispMedia)
            parent.RaiseOnMediaCollectionMediaRemoved(parent, e)
    End Sub

    ''' <summary>
    ''' The new state is a raw Integer rather than an enumeration, so handlers compare numeric
    ''' values; PlayStateChange below has the same form.
    ''' </summary>
    Public Overridable Sub OpenStateChange(ByVal newState As Integer) Implements WMPLib._WMPOCXEvents.OpenStateChange
            Dim e As New _WMPOCXEvents_OpenStateChangeEvent(newState)
            parent.RaiseOnOpenStateChange(parent, e)
    End Sub

    Public Overridable Sub PlayStateChange(ByVal newState As Integer) Implements WMPLib._WMPOCXEvents.PlayStateChange
            Dim e As New _WMPOCXEvents_PlayStateChangeEvent(newState)
            parent.RaiseOnPlayStateChange(parent, e)
    End Sub

    Public Overridable Sub AudioLanguageChange(ByVal langID As Integer) Implements WMPLib._WMPOCXEvents.AudioLanguageChange
            Dim e As New _WMPOCXEvents_AudioLanguageChangeEvent(langID)
            parent.RaiseOnAudioLanguageChange(parent, e)
    End Sub

    Public Overridable Sub StatusChange() Implements WMPLib._WMPOCXEvents.StatusChange
            Dim e As New EventArgs
            parent.RaiseOnStatusChange(parent, e)
    End Sub

    ''' <summary>
    ''' Both script strings are forwarded verbatim; nothing here parses or validates the command
    ''' type or its parameter.
    ''' </summary>
    Public Overridable Sub ScriptCommand(ByVal scType As String, ByVal param As String) Implements WMPLib._WMPOCXEvents.ScriptCommand
            Dim e As New _WMPOCXEvents_ScriptCommandEvent(scType, param)
            parent.RaiseOnScriptCommand(parent, e)
    End Sub

    Public Overridable Sub NewStream() Implements WMPLib._WMPOCXEvents.NewStream
            Dim e As New EventArgs
            parent.RaiseOnNewStream(parent, e)
    End Sub

    ''' <summary>
    ''' The disconnect result is an Integer forwarded without interpretation; EndOfStream below
    ''' passes its result the same way.
    ''' </summary>
    Public Overridable Sub Disconnect(ByVal result As Integer) Implements WMPLib._WMPOCXEvents.Disconnect
            Dim e As New _WMPOCXEvents_DisconnectEvent(result)
            parent.RaiseOnDisconnect(parent, e)
    End Sub

    ''' <summary>
    ''' The start flag is forwarded as received, so one handler sees both True and False transitions
    ''' through the same args type.
    ''' </summary>
    Public Overridable Sub Buffering(ByVal start As Boolean) Implements WMPLib._WMPOCXEvents.Buffering
            Dim e As New _WMPOCXEvents_BufferingEvent(start)
            parent.RaiseOnBuffering(parent, e)
    End Sub

    ''' <summary>
    ''' Error is bracketed because it is a Visual Basic keyword; the callback carries no details, so
    ''' it forwards a plain EventArgs through RaiseOnErrorEvent.
    ''' </summary>
    Public Overridable Sub [Error]() Implements WMPLib._WMPOCXEvents.[Error]
            Dim e As New EventArgs
            parent.RaiseOnErrorEvent(parent, e)
    End Sub

    ''' <summary>
    ''' Warning type, numeric parameter and description are copied in that order, which is the order
    ''' the args constructor takes them.
    ''' </summary>
    Public Overridable Sub Warning(ByVal warningType As Integer, ByVal param As Integer, ByVal description As String) Implements WMPLib._WMPOCXEvents.Warning
            Dim e As New _WMPOCXEvents_WarningEvent(warningType, param, description)
            parent.RaiseOnWarning(parent, e)
    End Sub

    Public Overridable Sub EndOfStream(ByVal result As Integer) Implements WMPLib._WMPOCXEvents.EndOfStream
            Dim e As New _WMPOCXEvents_EndOfStreamEvent(result)
            parent.RaiseOnEndOfStream(parent, e)
    End Sub

    ''' <summary>
    ''' Old and new positions are Doubles passed unchanged; for example, a seek from 12.5 to 40.0
    ''' reaches handlers as exactly those two values, with no rounding here.
    ''' </summary>
    Public Overridable Sub PositionChange(ByVal oldPosition As Double, ByVal newPosition As Double) Implements WMPLib._WMPOCXEvents.PositionChange
            Dim e As New _WMPOCXEvents_PositionChangeEvent(oldPosition, newPosition)
            parent.RaiseOnPositionChange(parent, e)
    End Sub

    Public Overridable Sub MarkerHit(ByVal markerNum As Integer) Implements WMPLib._WMPOCXEvents.MarkerHit
            Dim e As New _WMPOCXEvents_MarkerHitEvent(markerNum)
            parent.RaiseOnMarkerHit(parent, e)
    End Sub

    Public Overridable Sub DurationUnitChange(ByVal newDurationUnit As Integer) Implements WMPLib._WMPOCXEvents.DurationUnitChange
            Dim e As New _WMPOCXEvents_DurationUnitChangeEvent(newDurationUnit)
            parent.RaiseOnDurationUnitChange(parent, e)
    End Sub

    ''' <summary>
    ''' The drive number is forwarded as an Integer; nothing here maps it to a drive or checks that
    ''' it exists.
    ''' </summary>
    Public Overridable Sub CdromMediaChange(ByVal cdromNum As Integer) Implements WMPLib._WMPOCXEvents.CdromMediaChange
            Dim e As New _WMPOCXEvents_CdromMediaChangeEvent(cdromNum)
            parent.RaiseOnCdromMediaChange(parent, e)
    End Sub

    Public Overridable Sub PlaylistChange(ByVal playlist As Object, ByVal change As WMPLib.WMPPlaylistChangeEventType) Implements WMPLib._WMPOCXEvents.PlaylistChange
            Dim e As New _WMPOCXEvents_PlaylistChangeEvent(playlist, change)
            parent.RaiseOnPlaylistChange(parent, e)
    End Sub

    ''' <summary>
    ''' Only the change kind is sent; unlike PlaylistChange above, no playlist object accompanies
    ''' it.
    ''' </summary>
    Public Overridable Sub CurrentPlaylistChange(ByVal change As WMPLib.WMPPlaylistChangeEventType) Implements WMPLib._WMPOCXEvents.CurrentPlaylistChange
            Dim e As New _WMPOCXEvents_CurrentPlaylistChangeEvent(change)
            parent.RaiseOnCurrentPlaylistChange(parent, e)
    End Sub

    Public Overridable Sub CurrentPlaylistItemAvailable(ByVal bstrItemName As String) Implements WMPLib._WMPOCXEvents.CurrentPlaylistItemAvailable
            Dim e As New _WMPOCXEvents_CurrentPlaylistItemAvailableEvent(bstrItemName)
            parent.RaiseOnCurrentPlaylistItemAvailable(parent, e)
    End Sub

    ''' <summary>
    ''' The changed item is typed Object, so handlers receive whatever COM object the player
    ''' supplied and must cast it themselves.
    ''' </summary>
    Public Overridable Sub MediaChange(ByVal item As Object) Implements WMPLib._WMPOCXEvents.MediaChange
            Dim e As New _WMPOCXEvents_MediaChangeEvent(item)
            parent.RaiseOnMediaChange(parent, e)
    End Sub

    Public Overridable Sub CurrentMediaItemAvailable(ByVal bstrItemName As String) Implements WMPLib._WMPOCXEvents.CurrentMediaItemAvailable
            Dim e As New _WMPOCXEvents_CurrentMediaItemAvailableEvent(bstrItemName)
            parent.RaiseOnCurrentMediaItemAvailable(parent, e)
    End Sub

    Public Overridable Sub CurrentItemChange(ByVal pdispMedia As Object) Implements WMPLib._WMPOCXEvents.CurrentItemChange
            Dim e As New _WMPOCXEvents_CurrentItemChangeEvent(pdispMedia)
            parent.RaiseOnCurrentItemChange(parent, e)
    End Sub

    Public Overridable Sub MediaCollectionChange() Implements WMPLib._WMPOCXEvents.MediaCollectionChange
            Dim e As New EventArgs
            parent.RaiseOnMediaCollectionChange(parent, e)
    End Sub

    ''' <summary>
    ''' Name and value strings are forwarded in that order; the Removed and Changed variants below
    ''' differ only in args type and in how many values they carry.
    ''' </summary>
    Public Overridable Sub MediaCollectionAttributeStringAdded(ByVal bstrAttribName As String, ByVal bstrAttribVal As String) Implements WMPLib._WMPOCXEvents.MediaCollectionAttributeStringAdded
            Dim e As New _WMPOCXEvents_MediaCollectionAttributeStringAddedEvent(bstrAttribName, bstrAttribVal)
            parent.RaiseOnMediaCollectionAttributeStringAdded(parent, e)
    End Sub

    Public Overridable Sub MediaCollectionAttributeStringRemoved(ByVal bstrAttribName As String, ByVal bstrAttribVal As String) Implements WMPLib._WMPOCXEvents.MediaCollectionAttributeStringRemoved
            Dim e As New _WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent(bstrAttribName, bstrAttribVal)
            parent.RaiseOnMediaCollectionAttributeStringRemoved(parent, e)
    End Sub

    ''' <summary>
    ''' Attribute name, old value and new value keep their order, so the args hold the value from
    ''' before and after the change side by side.
    ''' </summary>
    Public Overridable Sub MediaCollectionAttributeStringChanged(ByVal bstrAttribName As String, ByVal bstrOldAttribVal As String, ByVal bstrNewAttribVal As String) Implements WMPLib._WMPOCXEvents.MediaCollectionAttributeStringChanged
            Dim e As New _WMPOCXEvents_MediaCollectionAttributeStringChangedEvent(bstrAttribName, bstrOldAttribVal, bstrNewAttribVal)
            parent.RaiseOnMediaCollectionAttributeStringChanged(parent, e)
    End Sub

    Public Overridable Sub PlaylistCollectionChange() Implements WMPLib._WMPOCXEvents.PlaylistCollectionChange
            Dim e As New EventArgs
            parent.RaiseOnPlaylistCollectionChange(parent, e)
    End Sub

    Public Overridable Sub PlaylistCollectionPlaylistAdded(ByVal bstrPlaylistName As String) Implements WMPLib._WMPOCXEvents.PlaylistCollectionPlaylistAdded
            Dim e As New _WMPOCXEvents_PlaylistCollectionPlaylistAddedEvent(bstrPlaylistName)
            parent.RaiseOnPlaylistCollectionPlaylistAdded(parent, e)
    End Sub

    Public Overridable Sub PlaylistCollectionPlaylistRemoved(ByVal bstrPlaylistName As String) Implements WMPLib._WMPOCXEvents.PlaylistCollectionPlaylistRemoved
            Dim e As New _WMPOCXEvents_PlaylistCollectionPlaylistRemovedEvent(bstrPlaylistName)
            parent.RaiseOnPlaylistCollectionPlaylistRemoved(parent, e)
    End Sub

    ''' <summary>
    ''' The flag is forwarded in either state, so the same event reports both True and False values
    ''' of varfIsDeleted.
    ''' </summary>
    Public Overridable Sub PlaylistCollectionPlaylistSetAsDeleted(ByVal bstrPlaylistName As String, ByVal varfIsDeleted As Boolean) Implements WMPLib._WMPOCXEvents.PlaylistCollectionPlaylistSetAsDeleted
            Dim e As New _WMPOCXEvents_PlaylistCollectionPlaylistSetAsDeletedEvent(bstrPlaylistName, varfIsDeleted)
            parent.RaiseOnPlaylistCollectionPlaylistSetAsDeleted(parent, e)
    End Sub

    ''' <summary>
    ''' The mode name is a free string and the new value a Boolean; both go through unchecked, so
    ''' any mode name the player sends reaches handlers.
    ''' </summary>
    Public Overridable Sub ModeChange(ByVal modeName As String, ByVal newValue As Boolean) Implements WMPLib._WMPOCXEvents.ModeChange
            Dim e As New _WMPOCXEvents_ModeChangeEvent(modeName, newValue)
            parent.RaiseOnModeChange(parent, e)
    End Sub

    Public Overridable Sub MediaError(ByVal pMediaObject As Object) Implements WMPLib._WMPOCXEvents.MediaError
            Dim e As New _WMPOCXEvents_MediaErrorEvent(pMediaObject)
            parent.RaiseOnMediaError(parent, e)
    End Sub

    ''' <summary>
    ''' The item is an untyped Object, like the other media arguments; this class has no cleanup or
    ''' unregistration step after this last forwarder.
    ''' </summary>
    Public Overridable Sub OpenPlaylistSwitch(ByVal pItem As Object) Implements WMPLib._WMPOCXEvents.OpenPlaylistSwitch
            Dim e As New _WMPOCXEvents_OpenPlaylistSwitchEvent(pItem)
            parent.RaiseOnOpenPlaylistSwitch(parent, e)
    End Sub
End Class
End Namespace
