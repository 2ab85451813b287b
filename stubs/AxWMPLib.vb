' Stand-in for the ActiveX wrapper of the Windows Media Player (AxWMPLib.AxWindowsMediaPlayer):
' there is no COM and no media player here, so it is a plain Control. It decodes no media: it
' shows the path of the file it was given and the file's size in bytes, and reports the change of
' URL through its event multicaster, as the player would.
Imports System.ComponentModel

Namespace Global.AxWMPLib
    ''' <summary>
    ''' This stub derives from Control, whereas the real wrapper derives from AxHost and hosts the
    ''' player's ActiveX control. Of the player's properties, only URL and OcxState exist here, so
    ''' members such as Ctlcontrols, settings or currentMedia are absent in this stub.
    ''' </summary>
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        ' WMPLib's open state "media open" and play states "stopped" and "playing".
        Private Const OPEN_STATE_MEDIA_OPEN As Integer = 13
        Private Const PLAY_STATE_STOPPED As Integer = 1
        Private Const PLAY_STATE_PLAYING As Integer = 3

        Private eUrl As String
        Private eOcxState As AxHost.State
        Private eEventMulticaster As AxWindowsMediaPlayerEventMulticaster

        ''' <summary>
        ''' The real wrapper's constructor passes the player's class id to AxHost. This one creates
        ''' no ActiveX control, and its multicaster exists from construction, so URL can be set and
        ''' events raised before the control has a handle.
        ''' </summary>
        Public Sub New()
            ' The real wrapper connects its multicaster to the player when it is created.
            eEventMulticaster = New AxWindowsMediaPlayerEventMulticaster(Me)
        End Sub

        ''' <summary>
        ''' In AxHost, OcxState carries the persisted ActiveX properties and is applied to the
        ''' control when it is created. In this stub the value is only stored and handed back by the
        ''' getter, and nothing else in the class uses it.
        ''' </summary>
        Public Property OcxState() As AxHost.State
            Get
                Return eOcxState
            End Get
            Set(ByVal value As AxHost.State)
                eOcxState = value
            End Set
        End Property

        ''' <summary>
        ''' The real wrapper's URL getter and setter throw InvalidActiveXStateException until the
        ''' ActiveX control exists. This stub never throws that, and the getter returns the last
        ''' value assigned.
        ''' </summary>
        Public Property URL() As String
            Get
                Return eUrl
            End Get
            Set(ByVal value As String)
                ' Of the declared events, this setter raises only OpenStateChange and
                ' PlayStateChange, and both are raised before it returns. It raises no MediaError,
                ' which is the event through which the real player reports media it cannot open.
                eUrl = value
                If String.IsNullOrEmpty(value) Then
                    Text = String.Empty
                    eEventMulticaster.PlayStateChange(PLAY_STATE_STOPPED)
                Else
                    ' The stub shows the path and the file size as text instead of playing the
                    ' media. FileInfo.Length throws for a path that names no existing file, and a
                    ' stream URL also throws, whereas the real player accepts stream URLs. Because
                    ' eUrl was already assigned above, URL keeps the new value even when this line
                    ' throws.
                    Text = value & vbCrLf & New System.IO.FileInfo(value).Length & " バイト"
                    eEventMulticaster.OpenStateChange(OPEN_STATE_MEDIA_OPEN)
                    eEventMulticaster.PlayStateChange(PLAY_STATE_PLAYING)
                End If
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' BeginInit and EndInit are empty in this stub. AxHost uses them to defer creating the
        ''' ActiveX control until designer initialisation ends, so the designer's calls have no
        ''' effect here.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' The real control is painted by the player itself. This stub draws only its Text, the
        ''' path and size set through URL, in the control's font and fore colour across the client
        ''' area.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor)
        End Sub

        ''' <summary>
        ''' The real wrapper declares its own delegate type for each event, such as
        ''' _WMPOCXEvents_DomainChangeEventHandler. This stub uses EventHandler(Of T) with the same
        ''' sender-and-argument shape, so handlers that take an Object and the argument class still
        ''' attach, but code that names the wrapper's delegate types finds no match here.
        ''' </summary>
        Public Event DomainChange As EventHandler(Of _WMPOCXEvents_DomainChangeEvent)
        Friend Sub RaiseOnDomainChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_DomainChangeEvent)
            RaiseEvent DomainChange(sender, e)
        End Sub

        Public Event SwitchedToPlayerApplication As EventHandler
        Friend Sub RaiseOnSwitchedToPlayerApplication(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent SwitchedToPlayerApplication(sender, e)
        End Sub

        Public Event SwitchedToControl As EventHandler
        Friend Sub RaiseOnSwitchedToControl(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent SwitchedToControl(sender, e)
        End Sub

        Public Event PlayerDockedStateChange As EventHandler
        Friend Sub RaiseOnPlayerDockedStateChange(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent PlayerDockedStateChange(sender, e)
        End Sub

        Public Event PlayerReconnect As EventHandler
        Friend Sub RaiseOnPlayerReconnect(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent PlayerReconnect(sender, e)
        End Sub

        Public Event ClickEvent As EventHandler(Of _WMPOCXEvents_ClickEvent)
        Friend Sub RaiseOnClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_ClickEvent)
            RaiseEvent ClickEvent(sender, e)
        End Sub

        Public Event DoubleClickEvent As EventHandler(Of _WMPOCXEvents_DoubleClickEvent)
        Friend Sub RaiseOnDoubleClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_DoubleClickEvent)
            RaiseEvent DoubleClickEvent(sender, e)
        End Sub

        Public Event KeyDownEvent As EventHandler(Of _WMPOCXEvents_KeyDownEvent)
        Friend Sub RaiseOnKeyDownEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_KeyDownEvent)
            RaiseEvent KeyDownEvent(sender, e)
        End Sub

        Public Event KeyPressEvent As EventHandler(Of _WMPOCXEvents_KeyPressEvent)
        Friend Sub RaiseOnKeyPressEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_KeyPressEvent)
            RaiseEvent KeyPressEvent(sender, e)
        End Sub

        Public Event KeyUpEvent As EventHandler(Of _WMPOCXEvents_KeyUpEvent)
        Friend Sub RaiseOnKeyUpEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_KeyUpEvent)
            RaiseEvent KeyUpEvent(sender, e)
        End Sub

        Public Event MouseDownEvent As EventHandler(Of _WMPOCXEvents_MouseDownEvent)
        Friend Sub RaiseOnMouseDownEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseDownEvent)
            RaiseEvent MouseDownEvent(sender, e)
        End Sub

        Public Event MouseMoveEvent As EventHandler(Of _WMPOCXEvents_MouseMoveEvent)
        Friend Sub RaiseOnMouseMoveEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseMoveEvent)
            RaiseEvent MouseMoveEvent(sender, e)
        End Sub

        Public Event MouseUpEvent As EventHandler(Of _WMPOCXEvents_MouseUpEvent)
        Friend Sub RaiseOnMouseUpEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseUpEvent)
            RaiseEvent MouseUpEvent(sender, e)
        End Sub

        Public Event DeviceConnect As EventHandler(Of _WMPOCXEvents_DeviceConnectEvent)
        Friend Sub RaiseOnDeviceConnect(ByVal sender As Object, ByVal e As _WMPOCXEvents_DeviceConnectEvent)
            RaiseEvent DeviceConnect(sender, e)
        End Sub

        Public Event DeviceDisconnect As EventHandler(Of _WMPOCXEvents_DeviceDisconnectEvent)
        Friend Sub RaiseOnDeviceDisconnect(ByVal sender As Object, ByVal e As _WMPOCXEvents_DeviceDisconnectEvent)
            RaiseEvent DeviceDisconnect(sender, e)
        End Sub

        Public Event DeviceStatusChange As EventHandler(Of _WMPOCXEvents_DeviceStatusChangeEvent)
        Friend Sub RaiseOnDeviceStatusChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_DeviceStatusChangeEvent)
            RaiseEvent DeviceStatusChange(sender, e)
        End Sub

        Public Event DeviceSyncStateChange As EventHandler(Of _WMPOCXEvents_DeviceSyncStateChangeEvent)
        Friend Sub RaiseOnDeviceSyncStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_DeviceSyncStateChangeEvent)
            RaiseEvent DeviceSyncStateChange(sender, e)
        End Sub

        Public Event DeviceSyncError As EventHandler(Of _WMPOCXEvents_DeviceSyncErrorEvent)
        Friend Sub RaiseOnDeviceSyncError(ByVal sender As Object, ByVal e As _WMPOCXEvents_DeviceSyncErrorEvent)
            RaiseEvent DeviceSyncError(sender, e)
        End Sub

        Public Event CreatePartnershipComplete As EventHandler(Of _WMPOCXEvents_CreatePartnershipCompleteEvent)
        Friend Sub RaiseOnCreatePartnershipComplete(ByVal sender As Object, ByVal e As _WMPOCXEvents_CreatePartnershipCompleteEvent)
            RaiseEvent CreatePartnershipComplete(sender, e)
        End Sub

        Public Event DeviceEstimation As EventHandler(Of _WMPOCXEvents_DeviceEstimationEvent)
        Friend Sub RaiseOnDeviceEstimation(ByVal sender As Object, ByVal e As _WMPOCXEvents_DeviceEstimationEvent)
            RaiseEvent DeviceEstimation(sender, e)
        End Sub

        Public Event CdromRipStateChange As EventHandler(Of _WMPOCXEvents_CdromRipStateChangeEvent)
        Friend Sub RaiseOnCdromRipStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromRipStateChangeEvent)
            RaiseEvent CdromRipStateChange(sender, e)
        End Sub

        Public Event CdromRipMediaError As EventHandler(Of _WMPOCXEvents_CdromRipMediaErrorEvent)
        Friend Sub RaiseOnCdromRipMediaError(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromRipMediaErrorEvent)
            RaiseEvent CdromRipMediaError(sender, e)
        End Sub

        Public Event CdromBurnStateChange As EventHandler(Of _WMPOCXEvents_CdromBurnStateChangeEvent)
        Friend Sub RaiseOnCdromBurnStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromBurnStateChangeEvent)
            RaiseEvent CdromBurnStateChange(sender, e)
        End Sub

        Public Event CdromBurnMediaError As EventHandler(Of _WMPOCXEvents_CdromBurnMediaErrorEvent)
        Friend Sub RaiseOnCdromBurnMediaError(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromBurnMediaErrorEvent)
            RaiseEvent CdromBurnMediaError(sender, e)
        End Sub

        Public Event CdromBurnError As EventHandler(Of _WMPOCXEvents_CdromBurnErrorEvent)
        Friend Sub RaiseOnCdromBurnError(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromBurnErrorEvent)
            RaiseEvent CdromBurnError(sender, e)
        End Sub

        Public Event LibraryConnect As EventHandler(Of _WMPOCXEvents_LibraryConnectEvent)
        Friend Sub RaiseOnLibraryConnect(ByVal sender As Object, ByVal e As _WMPOCXEvents_LibraryConnectEvent)
            RaiseEvent LibraryConnect(sender, e)
        End Sub

        Public Event LibraryDisconnect As EventHandler(Of _WMPOCXEvents_LibraryDisconnectEvent)
        Friend Sub RaiseOnLibraryDisconnect(ByVal sender As Object, ByVal e As _WMPOCXEvents_LibraryDisconnectEvent)
            RaiseEvent LibraryDisconnect(sender, e)
        End Sub

        Public Event FolderScanStateChange As EventHandler(Of _WMPOCXEvents_FolderScanStateChangeEvent)
        Friend Sub RaiseOnFolderScanStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_FolderScanStateChangeEvent)
            RaiseEvent FolderScanStateChange(sender, e)
        End Sub

        Public Event StringCollectionChange As EventHandler(Of _WMPOCXEvents_StringCollectionChangeEvent)
        Friend Sub RaiseOnStringCollectionChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_StringCollectionChangeEvent)
            RaiseEvent StringCollectionChange(sender, e)
        End Sub

        Public Event MediaCollectionMediaAdded As EventHandler(Of _WMPOCXEvents_MediaCollectionMediaAddedEvent)
        Friend Sub RaiseOnMediaCollectionMediaAdded(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaCollectionMediaAddedEvent)
            RaiseEvent MediaCollectionMediaAdded(sender, e)
        End Sub

        Public Event MediaCollectionMediaRemoved As EventHandler(Of _WMPOCXEvents_MediaCollectionMediaRemovedEvent)
        Friend Sub RaiseOnMediaCollectionMediaRemoved(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaCollectionMediaRemovedEvent)
            RaiseEvent MediaCollectionMediaRemoved(sender, e)
        End Sub

        Public Event OpenStateChange As EventHandler(Of _WMPOCXEvents_OpenStateChangeEvent)
        Friend Sub RaiseOnOpenStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_OpenStateChangeEvent)
            RaiseEvent OpenStateChange(sender, e)
        End Sub

        Public Event PlayStateChange As EventHandler(Of _WMPOCXEvents_PlayStateChangeEvent)
        Friend Sub RaiseOnPlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
            RaiseEvent PlayStateChange(sender, e)
        End Sub

        Public Event AudioLanguageChange As EventHandler(Of _WMPOCXEvents_AudioLanguageChangeEvent)
        Friend Sub RaiseOnAudioLanguageChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_AudioLanguageChangeEvent)
            RaiseEvent AudioLanguageChange(sender, e)
        End Sub

        Public Event StatusChange As EventHandler
        Friend Sub RaiseOnStatusChange(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent StatusChange(sender, e)
        End Sub

        Public Event ScriptCommand As EventHandler(Of _WMPOCXEvents_ScriptCommandEvent)
        Friend Sub RaiseOnScriptCommand(ByVal sender As Object, ByVal e As _WMPOCXEvents_ScriptCommandEvent)
            RaiseEvent ScriptCommand(sender, e)
        End Sub

        Public Event NewStream As EventHandler
        Friend Sub RaiseOnNewStream(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent NewStream(sender, e)
        End Sub

        Public Event Disconnect As EventHandler(Of _WMPOCXEvents_DisconnectEvent)
        Friend Sub RaiseOnDisconnect(ByVal sender As Object, ByVal e As _WMPOCXEvents_DisconnectEvent)
            RaiseEvent Disconnect(sender, e)
        End Sub

        Public Event Buffering As EventHandler(Of _WMPOCXEvents_BufferingEvent)
        Friend Sub RaiseOnBuffering(ByVal sender As Object, ByVal e As _WMPOCXEvents_BufferingEvent)
            RaiseEvent Buffering(sender, e)
        End Sub

        Public Event ErrorEvent As EventHandler
        Friend Sub RaiseOnErrorEvent(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ErrorEvent(sender, e)
        End Sub

        Public Event Warning As EventHandler(Of _WMPOCXEvents_WarningEvent)
        Friend Sub RaiseOnWarning(ByVal sender As Object, ByVal e As _WMPOCXEvents_WarningEvent)
            RaiseEvent Warning(sender, e)
        End Sub

        Public Event EndOfStream As EventHandler(Of _WMPOCXEvents_EndOfStreamEvent)
        Friend Sub RaiseOnEndOfStream(ByVal sender As Object, ByVal e As _WMPOCXEvents_EndOfStreamEvent)
            RaiseEvent EndOfStream(sender, e)
        End Sub

        Public Event PositionChange As EventHandler(Of _WMPOCXEvents_PositionChangeEvent)
        Friend Sub RaiseOnPositionChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PositionChangeEvent)
            RaiseEvent PositionChange(sender, e)
        End Sub

        Public Event MarkerHit As EventHandler(Of _WMPOCXEvents_MarkerHitEvent)
        Friend Sub RaiseOnMarkerHit(ByVal sender As Object, ByVal e As _WMPOCXEvents_MarkerHitEvent)
            RaiseEvent MarkerHit(sender, e)
        End Sub

        Public Event DurationUnitChange As EventHandler(Of _WMPOCXEvents_DurationUnitChangeEvent)
        Friend Sub RaiseOnDurationUnitChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_DurationUnitChangeEvent)
            RaiseEvent DurationUnitChange(sender, e)
        End Sub

        Public Event CdromMediaChange As EventHandler(Of _WMPOCXEvents_CdromMediaChangeEvent)
        Friend Sub RaiseOnCdromMediaChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromMediaChangeEvent)
            RaiseEvent CdromMediaChange(sender, e)
        End Sub

        Public Event PlaylistChange As EventHandler(Of _WMPOCXEvents_PlaylistChangeEvent)
        Friend Sub RaiseOnPlaylistChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlaylistChangeEvent)
            RaiseEvent PlaylistChange(sender, e)
        End Sub

        Public Event CurrentPlaylistChange As EventHandler(Of _WMPOCXEvents_CurrentPlaylistChangeEvent)
        Friend Sub RaiseOnCurrentPlaylistChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CurrentPlaylistChangeEvent)
            RaiseEvent CurrentPlaylistChange(sender, e)
        End Sub

        Public Event CurrentPlaylistItemAvailable As EventHandler(Of _WMPOCXEvents_CurrentPlaylistItemAvailableEvent)
        Friend Sub RaiseOnCurrentPlaylistItemAvailable(ByVal sender As Object, ByVal e As _WMPOCXEvents_CurrentPlaylistItemAvailableEvent)
            RaiseEvent CurrentPlaylistItemAvailable(sender, e)
        End Sub

        Public Event MediaChange As EventHandler(Of _WMPOCXEvents_MediaChangeEvent)
        Friend Sub RaiseOnMediaChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaChangeEvent)
            RaiseEvent MediaChange(sender, e)
        End Sub

        Public Event CurrentMediaItemAvailable As EventHandler(Of _WMPOCXEvents_CurrentMediaItemAvailableEvent)
        Friend Sub RaiseOnCurrentMediaItemAvailable(ByVal sender As Object, ByVal e As _WMPOCXEvents_CurrentMediaItemAvailableEvent)
            RaiseEvent CurrentMediaItemAvailable(sender, e)
        End Sub

        Public Event CurrentItemChange As EventHandler(Of _WMPOCXEvents_CurrentItemChangeEvent)
        Friend Sub RaiseOnCurrentItemChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CurrentItemChangeEvent)
            RaiseEvent CurrentItemChange(sender, e)
        End Sub

        Public Event MediaCollectionChange As EventHandler
        Friend Sub RaiseOnMediaCollectionChange(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent MediaCollectionChange(sender, e)
        End Sub

        Public Event MediaCollectionAttributeStringAdded As EventHandler(Of _WMPOCXEvents_MediaCollectionAttributeStringAddedEvent)
        Friend Sub RaiseOnMediaCollectionAttributeStringAdded(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaCollectionAttributeStringAddedEvent)
            RaiseEvent MediaCollectionAttributeStringAdded(sender, e)
        End Sub

        Public Event MediaCollectionAttributeStringRemoved As EventHandler(Of _WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent)
        Friend Sub RaiseOnMediaCollectionAttributeStringRemoved(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent)
            RaiseEvent MediaCollectionAttributeStringRemoved(sender, e)
        End Sub

        Public Event MediaCollectionAttributeStringChanged As EventHandler(Of _WMPOCXEvents_MediaCollectionAttributeStringChangedEvent)
        Friend Sub RaiseOnMediaCollectionAttributeStringChanged(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaCollectionAttributeStringChangedEvent)
            RaiseEvent MediaCollectionAttributeStringChanged(sender, e)
        End Sub

        Public Event PlaylistCollectionChange As EventHandler
        Friend Sub RaiseOnPlaylistCollectionChange(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent PlaylistCollectionChange(sender, e)
        End Sub

        Public Event PlaylistCollectionPlaylistAdded As EventHandler(Of _WMPOCXEvents_PlaylistCollectionPlaylistAddedEvent)
        Friend Sub RaiseOnPlaylistCollectionPlaylistAdded(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlaylistCollectionPlaylistAddedEvent)
            RaiseEvent PlaylistCollectionPlaylistAdded(sender, e)
        End Sub

        Public Event PlaylistCollectionPlaylistRemoved As EventHandler(Of _WMPOCXEvents_PlaylistCollectionPlaylistRemovedEvent)
        Friend Sub RaiseOnPlaylistCollectionPlaylistRemoved(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlaylistCollectionPlaylistRemovedEvent)
            RaiseEvent PlaylistCollectionPlaylistRemoved(sender, e)
        End Sub

        Public Event PlaylistCollectionPlaylistSetAsDeleted As EventHandler(Of _WMPOCXEvents_PlaylistCollectionPlaylistSetAsDeletedEvent)
        Friend Sub RaiseOnPlaylistCollectionPlaylistSetAsDeleted(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlaylistCollectionPlaylistSetAsDeletedEvent)
            RaiseEvent PlaylistCollectionPlaylistSetAsDeleted(sender, e)
        End Sub

        Public Event ModeChange As EventHandler(Of _WMPOCXEvents_ModeChangeEvent)
        Friend Sub RaiseOnModeChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_ModeChangeEvent)
            RaiseEvent ModeChange(sender, e)
        End Sub

        Public Event MediaError As EventHandler(Of _WMPOCXEvents_MediaErrorEvent)
        Friend Sub RaiseOnMediaError(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaErrorEvent)
            RaiseEvent MediaError(sender, e)
        End Sub

        Public Event OpenPlaylistSwitch As EventHandler(Of _WMPOCXEvents_OpenPlaylistSwitchEvent)
        Friend Sub RaiseOnOpenPlaylistSwitch(ByVal sender As Object, ByVal e As _WMPOCXEvents_OpenPlaylistSwitchEvent)
            RaiseEvent OpenPlaylistSwitch(sender, e)
        End Sub
    End Class

    Public Class _WMPOCXEvents_DomainChangeEvent
        Public strDomain As String
        Public Sub New(ByVal strDomain As String)
            Me.strDomain = strDomain
        End Sub
    End Class

    Public Class _WMPOCXEvents_ClickEvent
        Public nButton As Short
        Public nShiftState As Short
        Public fX As Integer
        Public fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton
            Me.nShiftState = nShiftState
            Me.fX = fX
            Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_DoubleClickEvent
        Public nButton As Short
        Public nShiftState As Short
        Public fX As Integer
        Public fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton
            Me.nShiftState = nShiftState
            Me.fX = fX
            Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_KeyDownEvent
        Public nKeyCode As Short
        Public nShiftState As Short
        Public Sub New(ByVal nKeyCode As Short, ByVal nShiftState As Short)
            Me.nKeyCode = nKeyCode
            Me.nShiftState = nShiftState
        End Sub
    End Class

    Public Class _WMPOCXEvents_KeyPressEvent
        Public nKeyAscii As Short
        Public Sub New(ByVal nKeyAscii As Short)
            Me.nKeyAscii = nKeyAscii
        End Sub
    End Class

    Public Class _WMPOCXEvents_KeyUpEvent
        Public nKeyCode As Short
        Public nShiftState As Short
        Public Sub New(ByVal nKeyCode As Short, ByVal nShiftState As Short)
            Me.nKeyCode = nKeyCode
            Me.nShiftState = nShiftState
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseDownEvent
        Public nButton As Short
        Public nShiftState As Short
        Public fX As Integer
        Public fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton
            Me.nShiftState = nShiftState
            Me.fX = fX
            Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseMoveEvent
        Public nButton As Short
        Public nShiftState As Short
        Public fX As Integer
        Public fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton
            Me.nShiftState = nShiftState
            Me.fX = fX
            Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseUpEvent
        Public nButton As Short
        Public nShiftState As Short
        Public fX As Integer
        Public fY As Integer
        Public Sub New(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
            Me.nButton = nButton
            Me.nShiftState = nShiftState
            Me.fX = fX
            Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_DeviceConnectEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice)
            Me.pDevice = pDevice
        End Sub
    End Class

    Public Class _WMPOCXEvents_DeviceDisconnectEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice)
            Me.pDevice = pDevice
        End Sub
    End Class

    Public Class _WMPOCXEvents_DeviceStatusChangeEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public newStatus As WMPLib.WMPDeviceStatus
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal newStatus As WMPLib.WMPDeviceStatus)
            Me.pDevice = pDevice
            Me.newStatus = newStatus
        End Sub
    End Class

    Public Class _WMPOCXEvents_DeviceSyncStateChangeEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public newState As WMPLib.WMPSyncState
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal newState As WMPLib.WMPSyncState)
            Me.pDevice = pDevice
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_DeviceSyncErrorEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public pMedia As Object
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal pMedia As Object)
            Me.pDevice = pDevice
            Me.pMedia = pMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_CreatePartnershipCompleteEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public hrResult As Integer
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal hrResult As Integer)
            Me.pDevice = pDevice
            Me.hrResult = hrResult
        End Sub
    End Class

    Public Class _WMPOCXEvents_DeviceEstimationEvent
        Public pDevice As WMPLib.IWMPSyncDevice
        Public hrResult As Integer
        Public qwEstimatedUsedSpace As Long
        Public qwEstimatedSpace As Long
        Public Sub New(ByVal pDevice As WMPLib.IWMPSyncDevice, ByVal hrResult As Integer, ByVal qwEstimatedUsedSpace As Long, ByVal qwEstimatedSpace As Long)
            Me.pDevice = pDevice
            Me.hrResult = hrResult
            Me.qwEstimatedUsedSpace = qwEstimatedUsedSpace
            Me.qwEstimatedSpace = qwEstimatedSpace
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromRipStateChangeEvent
        Public pCdromRip As WMPLib.IWMPCdromRip
        Public wmprs As WMPLib.WMPRipState
        Public Sub New(ByVal pCdromRip As WMPLib.IWMPCdromRip, ByVal wmprs As WMPLib.WMPRipState)
            Me.pCdromRip = pCdromRip
            Me.wmprs = wmprs
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromRipMediaErrorEvent
        Public pCdromRip As WMPLib.IWMPCdromRip
        Public pMedia As Object
        Public Sub New(ByVal pCdromRip As WMPLib.IWMPCdromRip, ByVal pMedia As Object)
            Me.pCdromRip = pCdromRip
            Me.pMedia = pMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromBurnStateChangeEvent
        Public pCdromBurn As WMPLib.IWMPCdromBurn
        Public wmpbs As WMPLib.WMPBurnState
        Public Sub New(ByVal pCdromBurn As WMPLib.IWMPCdromBurn, ByVal wmpbs As WMPLib.WMPBurnState)
            Me.pCdromBurn = pCdromBurn
            Me.wmpbs = wmpbs
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromBurnMediaErrorEvent
        Public pCdromBurn As WMPLib.IWMPCdromBurn
        Public pMedia As Object
        Public Sub New(ByVal pCdromBurn As WMPLib.IWMPCdromBurn, ByVal pMedia As Object)
            Me.pCdromBurn = pCdromBurn
            Me.pMedia = pMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromBurnErrorEvent
        Public pCdromBurn As WMPLib.IWMPCdromBurn
        Public hrError As Integer
        Public Sub New(ByVal pCdromBurn As WMPLib.IWMPCdromBurn, ByVal hrError As Integer)
            Me.pCdromBurn = pCdromBurn
            Me.hrError = hrError
        End Sub
    End Class

    Public Class _WMPOCXEvents_LibraryConnectEvent
        Public pLibrary As WMPLib.IWMPLibrary
        Public Sub New(ByVal pLibrary As WMPLib.IWMPLibrary)
            Me.pLibrary = pLibrary
        End Sub
    End Class

    Public Class _WMPOCXEvents_LibraryDisconnectEvent
        Public pLibrary As WMPLib.IWMPLibrary
        Public Sub New(ByVal pLibrary As WMPLib.IWMPLibrary)
            Me.pLibrary = pLibrary
        End Sub
    End Class

    Public Class _WMPOCXEvents_FolderScanStateChangeEvent
        Public wmpfss As WMPLib.WMPFolderScanState
        Public Sub New(ByVal wmpfss As WMPLib.WMPFolderScanState)
            Me.wmpfss = wmpfss
        End Sub
    End Class

    Public Class _WMPOCXEvents_StringCollectionChangeEvent
        Public pdispStringCollection As Object
        Public change As WMPLib.WMPStringCollectionChangeEventType
        Public lCollectionIndex As Integer
        Public Sub New(ByVal pdispStringCollection As Object, ByVal change As WMPLib.WMPStringCollectionChangeEventType, ByVal lCollectionIndex As Integer)
            Me.pdispStringCollection = pdispStringCollection
            Me.change = change
            Me.lCollectionIndex = lCollectionIndex
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaCollectionMediaAddedEvent
        Public pdispMedia As Object
        Public Sub New(ByVal pdispMedia As Object)
            Me.pdispMedia = pdispMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaCollectionMediaRemovedEvent
        Public pdispMedia As Object
        Public Sub New(ByVal pdispMedia As Object)
            Me.pdispMedia = pdispMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_OpenStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_AudioLanguageChangeEvent
        Public langID As Integer
        Public Sub New(ByVal langID As Integer)
            Me.langID = langID
        End Sub
    End Class

    Public Class _WMPOCXEvents_ScriptCommandEvent
        Public scType As String
        Public param As String
        Public Sub New(ByVal scType As String, ByVal param As String)
            Me.scType = scType
            Me.param = param
        End Sub
    End Class

    Public Class _WMPOCXEvents_DisconnectEvent
        Public result As Integer
        Public Sub New(ByVal result As Integer)
            Me.result = result
        End Sub
    End Class

    Public Class _WMPOCXEvents_BufferingEvent
        Public start As Boolean
        Public Sub New(ByVal start As Boolean)
            Me.start = start
        End Sub
    End Class

    Public Class _WMPOCXEvents_WarningEvent
        Public warningType As Integer
        Public param As Integer
        Public description As String
        Public Sub New(ByVal warningType As Integer, ByVal param As Integer, ByVal description As String)
            Me.warningType = warningType
            Me.param = param
            Me.description = description
        End Sub
    End Class

    Public Class _WMPOCXEvents_EndOfStreamEvent
        Public result As Integer
        Public Sub New(ByVal result As Integer)
            Me.result = result
        End Sub
    End Class

    Public Class _WMPOCXEvents_PositionChangeEvent
        Public oldPosition As Double
        Public newPosition As Double
        Public Sub New(ByVal oldPosition As Double, ByVal newPosition As Double)
            Me.oldPosition = oldPosition
            Me.newPosition = newPosition
        End Sub
    End Class

    Public Class _WMPOCXEvents_MarkerHitEvent
        Public markerNum As Integer
        Public Sub New(ByVal markerNum As Integer)
            Me.markerNum = markerNum
        End Sub
    End Class

    Public Class _WMPOCXEvents_DurationUnitChangeEvent
        Public newDurationUnit As Integer
        Public Sub New(ByVal newDurationUnit As Integer)
            Me.newDurationUnit = newDurationUnit
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromMediaChangeEvent
        Public cdromNum As Integer
        Public Sub New(ByVal cdromNum As Integer)
            Me.cdromNum = cdromNum
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlaylistChangeEvent
        Public playlist As Object
        Public change As WMPLib.WMPPlaylistChangeEventType
        Public Sub New(ByVal playlist As Object, ByVal change As WMPLib.WMPPlaylistChangeEventType)
            Me.playlist = playlist
            Me.change = change
        End Sub
    End Class

    Public Class _WMPOCXEvents_CurrentPlaylistChangeEvent
        Public change As WMPLib.WMPPlaylistChangeEventType
        Public Sub New(ByVal change As WMPLib.WMPPlaylistChangeEventType)
            Me.change = change
        End Sub
    End Class

    Public Class _WMPOCXEvents_CurrentPlaylistItemAvailableEvent
        Public bstrItemName As String
        Public Sub New(ByVal bstrItemName As String)
            Me.bstrItemName = bstrItemName
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaChangeEvent
        Public item As Object
        Public Sub New(ByVal item As Object)
            Me.item = item
        End Sub
    End Class

    Public Class _WMPOCXEvents_CurrentMediaItemAvailableEvent
        Public bstrItemName As String
        Public Sub New(ByVal bstrItemName As String)
            Me.bstrItemName = bstrItemName
        End Sub
    End Class

    Public Class _WMPOCXEvents_CurrentItemChangeEvent
        Public pdispMedia As Object
        Public Sub New(ByVal pdispMedia As Object)
            Me.pdispMedia = pdispMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaCollectionAttributeStringAddedEvent
        Public bstrAttribName As String
        Public bstrAttribVal As String
        Public Sub New(ByVal bstrAttribName As String, ByVal bstrAttribVal As String)
            Me.bstrAttribName = bstrAttribName
            Me.bstrAttribVal = bstrAttribVal
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent
        Public bstrAttribName As String
        Public bstrAttribVal As String
        Public Sub New(ByVal bstrAttribName As String, ByVal bstrAttribVal As String)
            Me.bstrAttribName = bstrAttribName
            Me.bstrAttribVal = bstrAttribVal
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaCollectionAttributeStringChangedEvent
        Public bstrAttribName As String
        Public bstrOldAttribVal As String
        Public bstrNewAttribVal As String
        Public Sub New(ByVal bstrAttribName As String, ByVal bstrOldAttribVal As String, ByVal bstrNewAttribVal As String)
            Me.bstrAttribName = bstrAttribName
            Me.bstrOldAttribVal = bstrOldAttribVal
            Me.bstrNewAttribVal = bstrNewAttribVal
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlaylistCollectionPlaylistAddedEvent
        Public bstrPlaylistName As String
        Public Sub New(ByVal bstrPlaylistName As String)
            Me.bstrPlaylistName = bstrPlaylistName
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlaylistCollectionPlaylistRemovedEvent
        Public bstrPlaylistName As String
        Public Sub New(ByVal bstrPlaylistName As String)
            Me.bstrPlaylistName = bstrPlaylistName
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlaylistCollectionPlaylistSetAsDeletedEvent
        Public bstrPlaylistName As String
        Public varfIsDeleted As Boolean
        Public Sub New(ByVal bstrPlaylistName As String, ByVal varfIsDeleted As Boolean)
            Me.bstrPlaylistName = bstrPlaylistName
            Me.varfIsDeleted = varfIsDeleted
        End Sub
    End Class

    Public Class _WMPOCXEvents_ModeChangeEvent
        Public modeName As String
        Public newValue As Boolean
        Public Sub New(ByVal modeName As String, ByVal newValue As Boolean)
            Me.modeName = modeName
            Me.newValue = newValue
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaErrorEvent
        Public pMediaObject As Object
        Public Sub New(ByVal pMediaObject As Object)
            Me.pMediaObject = pMediaObject
        End Sub
    End Class

    Public Class _WMPOCXEvents_OpenPlaylistSwitchEvent
        Public pItem As Object
        Public Sub New(ByVal pItem As Object)
            Me.pItem = pItem
        End Sub
    End Class
End Namespace
