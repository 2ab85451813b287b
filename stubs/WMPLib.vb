' Stand-in for the Windows Media Player type library (WMPLib): there is no COM and no media
' player here. It holds only the event interface that AxWindowsMediaPlayerEventMulticaster
' implements and the types that its signatures name.
Namespace Global.WMPLib
    Public Interface _WMPOCXEvents
        Sub DomainChange(ByVal strDomain As String)
        Sub SwitchedToPlayerApplication()
        Sub SwitchedToControl()
        Sub PlayerDockedStateChange()
        Sub PlayerReconnect()
        Sub Click(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
        Sub DoubleClick(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
        Sub KeyDown(ByVal nKeyCode As Short, ByVal nShiftState As Short)
        Sub KeyPress(ByVal nKeyAscii As Short)
        Sub KeyUp(ByVal nKeyCode As Short, ByVal nShiftState As Short)
        Sub MouseDown(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
        Sub MouseMove(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
        Sub MouseUp(ByVal nButton As Short, ByVal nShiftState As Short, ByVal fX As Integer, ByVal fY As Integer)
        Sub DeviceConnect(ByVal pDevice As IWMPSyncDevice)
        Sub DeviceDisconnect(ByVal pDevice As IWMPSyncDevice)
        Sub DeviceStatusChange(ByVal pDevice As IWMPSyncDevice, ByVal newStatus As WMPDeviceStatus)
        Sub DeviceSyncStateChange(ByVal pDevice As IWMPSyncDevice, ByVal newState As WMPSyncState)
        Sub DeviceSyncError(ByVal pDevice As IWMPSyncDevice, ByVal pMedia As Object)
        Sub CreatePartnershipComplete(ByVal pDevice As IWMPSyncDevice, ByVal hrResult As Integer)
        Sub DeviceEstimation(ByVal pDevice As IWMPSyncDevice, ByVal hrResult As Integer, ByVal qwEstimatedUsedSpace As Long, ByVal qwEstimatedSpace As Long)
        Sub CdromRipStateChange(ByVal pCdromRip As IWMPCdromRip, ByVal wmprs As WMPRipState)
        Sub CdromRipMediaError(ByVal pCdromRip As IWMPCdromRip, ByVal pMedia As Object)
        Sub CdromBurnStateChange(ByVal pCdromBurn As IWMPCdromBurn, ByVal wmpbs As WMPBurnState)
        Sub CdromBurnMediaError(ByVal pCdromBurn As IWMPCdromBurn, ByVal pMedia As Object)
        Sub CdromBurnError(ByVal pCdromBurn As IWMPCdromBurn, ByVal hrError As Integer)
        Sub LibraryConnect(ByVal pLibrary As IWMPLibrary)
        Sub LibraryDisconnect(ByVal pLibrary As IWMPLibrary)
        Sub FolderScanStateChange(ByVal wmpfss As WMPFolderScanState)
        Sub StringCollectionChange(ByVal pdispStringCollection As Object, ByVal change As WMPStringCollectionChangeEventType, ByVal lCollectionIndex As Integer)
        Sub MediaCollectionMediaAdded(ByVal pdispMedia As Object)
        Sub MediaCollectionMediaRemoved(ByVal pdispMedia As Object)
        Sub OpenStateChange(ByVal newState As Integer)
        Sub PlayStateChange(ByVal newState As Integer)
        Sub AudioLanguageChange(ByVal langID As Integer)
        Sub StatusChange()
        Sub ScriptCommand(ByVal scType As String, ByVal param As String)
        Sub NewStream()
        Sub Disconnect(ByVal result As Integer)
        Sub Buffering(ByVal start As Boolean)
        Sub [Error]()
        Sub Warning(ByVal warningType As Integer, ByVal param As Integer, ByVal description As String)
        Sub EndOfStream(ByVal result As Integer)
        Sub PositionChange(ByVal oldPosition As Double, ByVal newPosition As Double)
        Sub MarkerHit(ByVal markerNum As Integer)
        Sub DurationUnitChange(ByVal newDurationUnit As Integer)
        Sub CdromMediaChange(ByVal cdromNum As Integer)
        Sub PlaylistChange(ByVal playlist As Object, ByVal change As WMPPlaylistChangeEventType)
        Sub CurrentPlaylistChange(ByVal change As WMPPlaylistChangeEventType)
        Sub CurrentPlaylistItemAvailable(ByVal bstrItemName As String)
        Sub MediaChange(ByVal item As Object)
        Sub CurrentMediaItemAvailable(ByVal bstrItemName As String)
        Sub CurrentItemChange(ByVal pdispMedia As Object)
        Sub MediaCollectionChange()
        Sub MediaCollectionAttributeStringAdded(ByVal bstrAttribName As String, ByVal bstrAttribVal As String)
        Sub MediaCollectionAttributeStringRemoved(ByVal bstrAttribName As String, ByVal bstrAttribVal As String)
        Sub MediaCollectionAttributeStringChanged(ByVal bstrAttribName As String, ByVal bstrOldAttribVal As String, ByVal bstrNewAttribVal As String)
        Sub PlaylistCollectionChange()
        Sub PlaylistCollectionPlaylistAdded(ByVal bstrPlaylistName As String)
        Sub PlaylistCollectionPlaylistRemoved(ByVal bstrPlaylistName As String)
        Sub PlaylistCollectionPlaylistSetAsDeleted(ByVal bstrPlaylistName As String, ByVal varfIsDeleted As Boolean)
        Sub ModeChange(ByVal modeName As String, ByVal newValue As Boolean)
        Sub MediaError(ByVal pMediaObject As Object)
        Sub OpenPlaylistSwitch(ByVal pItem As Object)
    End Interface
    ''' <summary>
    ''' IWMPSyncDevice, IWMPCdromRip, IWMPCdromBurn and IWMPLibrary declare no members in this stub.
    ''' The Windows Media Player library's interfaces of these names do expose properties and
    ''' methods. As a result, nothing can be read here from a parameter of one of these types.
    ''' </summary>
    Public Interface IWMPSyncDevice
    End Interface
    Public Interface IWMPCdromRip
    End Interface
    Public Interface IWMPCdromBurn
    End Interface
    Public Interface IWMPLibrary
    End Interface
    ''' <summary>
    ''' Each enum in this stub holds the single member Unknown. The Windows Media Player library's
    ''' enums of these names list several named states, so here an event argument of these types can
    ''' only be compared with Unknown.
    ''' </summary>
    Public Enum WMPDeviceStatus
        Unknown
    End Enum
    Public Enum WMPSyncState
        Unknown
    End Enum
    Public Enum WMPRipState
        Unknown
    End Enum
    Public Enum WMPBurnState
        Unknown
    End Enum
    Public Enum WMPFolderScanState
        Unknown
    End Enum
    Public Enum WMPStringCollectionChangeEventType
        Unknown
    End Enum
    Public Enum WMPPlaylistChangeEventType
        Unknown
    End Enum
End Namespace
