' Forwards automation commands from VB to a native automation DLL. Most members are Declare
' statements: site, device, sequence, content, playlist and input calls pass straight to the
' native side. Public wrappers with a W suffix turn .NET strings into zero-terminated UTF-8 byte
' buffers and then call Private declarations that take ByRef Byte. Multi-site helpers loop over a
' Point array, reading X as the site number and Y as the device number. PBA_GetProjectTree reads
' each tree item by index, fills two string arrays for the caller and rebuilds the shared
' PBA_ProjectItemCollection. The structures at the end mirror the native records that ByRef
' parameters fill, and the helpers GetStringFrom1024Bytes and GetStringFrom256Bytes decode their
' byte fields.
Option Explicit On
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Text.Encoding

#Disable Warning BC40005

#Disable Warning BC40005
''' <summary>
''' Module members are shared and can be called without qualification across the project. None of
''' the String parameters in these Declare statements carries an Ansi, Unicode or Auto modifier, so
''' the Declare default applies and they are marshalled as ANSI text. The W wrappers further down
''' send UTF-8 bytes through ByRef Byte parameters instead.
''' </summary>
Module PBAutomation
    Public PBAisInitialized As Boolean
#Region "DLL methods"

#Region "basic init interface"
    ''' <summary>
    ''' ipString is a ByVal String and goes through ANSI marshalling. This Sub returns nothing to
    ''' check, whereas AutoInitializeTCP takes the same two values plus waitForConnection and
    ''' returns a Boolean.
    ''' </summary>
    Public Declare Sub AutoInitialize Lib "PandorasAutomation.dll" (ByVal ipString As String, ByVal domainNumber As Integer)
    Public Declare Sub AutoUnInitialize Lib "PandorasAutomation.dll" ()
#End Region

#Region "set params"
    ''' <summary>
    ''' Has no access modifier, but Declare statements in a module default to Public, so both the
    ''' multi-site helpers and outside code can call it. siteNum and deviceNum together address one
    ''' device, and value is an Integer; AutoSetParamDouble takes a Double for the same parameter
    ''' name.
    ''' </summary>
    Declare Function AutoSetParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByVal value As Integer) As Boolean
    ''' <summary>
    ''' Calls AutoSetParam once per Point, in array order, with X as siteNum and Y as deviceNum. The
    ''' result is only the last call's result: for devices {(1,2),(1,3)} it calls (1,2) and then
    ''' (1,3) and returns what (1,3) returned. Nothing returns False at once, and an empty array
    ''' also returns False because the loop body never runs and setSite keeps its default.
    ''' </summary>
    Public Function AutoSetParamMultiSite(ByVal devices() As Point, ByVal paramName As String, ByVal value As Integer) As Boolean
        If devices Is Nothing Then Return False
        Dim setSite As Boolean
        For i = 0 To devices.Length - 1
            setSite = AutoSetParam(devices(i).X, devices(i).Y, paramName, value)
        Next
        Return setSite
    End Function
    ''' <summary>
    ''' Assigns by DMX-style folder and file ids. AutoAssignMeshByNameW does the same job by name
    ''' and also takes a parameter name.
    ''' </summary>
    Declare Function AutoAssignMesh Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean

    Declare Function AutoAssignMedia Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean


    ''' <summary>
    ''' modeName is sent as ANSI text. AutoGetSequenceTransportMode reads the mode back as an
    ''' Integer, not as a name.
    ''' </summary>
    Declare Function AutoSetSequenceTransportMode Lib "PandorasAutomation.dll" (ByVal sequenceNumber As Integer, ByVal modeName As String) As Boolean
    Declare Function AutoMoveSequenceToCue Lib "PandorasAutomation.dll" (ByVal sequenceNumber As Integer, ByVal cueId As Integer) As Boolean

    ''' <summary>
    ''' The time is given as four separate integers (hours, minutes, seconds, frames). The cue,
    ''' playlist, store and export declarations below use the same shape, and so do the fields of
    ''' TimeType.
    ''' </summary>
    Declare Function AutoMoveSequenceToTime Lib "PandorasAutomation.dll" (ByVal sequenceNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As Boolean


    ''' <summary>
    ''' A single Boolean chooses between the two directions the name pairs, so one declaration
    ''' covers both steps; AutoMoveSequenceToLastNextCue below uses the same scheme for cues.
    ''' </summary>
    Declare Function AutoMoveSequenceToLastNextFrame Lib "PandorasAutomation.dll" (ByVal sequenceNum As Integer, ByVal isNext As Boolean) As Boolean


    Declare Function AutoMoveSequenceToLastNextCue Lib "PandorasAutomation.dll" (ByVal sequenceNum As Integer, ByVal isNext As Boolean) As Boolean

    ''' <summary>
    ''' transparency is an Integer, and AutoGetSequenceTransparency reads it back as an Integer for
    ''' the same seqNum.
    ''' </summary>
    Declare Function AutoSetSequenceTransparency Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal transparency As Integer) As Boolean

#End Region

#Region "activating and resetting parameters"
#Region "activate parameters"
    ''' <summary>
    ''' The activate, reset and clear groups share one scheme: the All form takes no arguments, the
    ''' Site form adds siteNum, the Device form adds deviceNum, and the Param form adds a parameter
    ''' name sent as ANSI text.
    ''' </summary>
    Declare Function AutoActivateAll Lib "PandorasAutomation.dll" () As Boolean

    Declare Function AutoActivateSite Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean

    Declare Function AutoActivateDevice Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean

    Declare Function AutoActivateParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String) As Boolean

#End Region

#Region "reset parameters"
    Declare Function AutoResetAll Lib "PandorasAutomation.dll" () As Boolean

    Declare Function AutoResetSite Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean

    Declare Function AutoResetDevice Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean

    Declare Function AutoResetParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String) As Boolean

    ''' <summary>
    ''' Works like AutoSetParamMultiSite but calls AutoResetParam. X is the site and Y the device.
    ''' Only the final device's result is returned, and a Nothing or empty array gives False.
    ''' </summary>
    Public Function AutoResetParamMultiSite(ByVal devices() As Point, ByVal ParamName As String) As Boolean
        If devices Is Nothing Then Return False
        Dim setSite As Boolean
        For i = 0 To devices.Length - 1
            setSite = AutoResetParam(devices(i).X, devices(i).Y, ParamName)
        Next
        Return setSite
    End Function

#End Region

#Region "clear params"
    ''' <summary>
    ''' The clear calls are addressed exactly like the activate and reset families above: all, one
    ''' site, one device, or one named parameter on a device.
    ''' </summary>
    Declare Function AutoClearAllActive Lib "PandorasAutomation.dll" () As Boolean

    Declare Function AutoClearActiveSite Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean

    Declare Function AutoClearActiveDevice Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean

    Declare Function AutoClearActiveParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String) As Boolean

#End Region

#End Region

#Region "FullScreen"
    ''' <summary>
    ''' Toggles the fullscreen state, so its effect depends on the current state.
    ''' AutoChangeFullscreenStateById and AutoChangeFullscreenStateByIp set an explicit state
    ''' instead.
    ''' </summary>
    Declare Function AutoToggleFullscreen Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean
#End Region
    'queries and modification of currently selected layers

    Declare Function AutoSetParamRelative Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Integer) As Boolean
    ''' <summary>
    ''' Private because callers go through AutoAddContentW. FileName is the first byte of a
    ''' zero-terminated UTF-8 buffer, and passing that element ByRef hands the native side the
    ''' address where the buffer starts.
    ''' </summary>
    Private Declare Function AutoAddContent Lib "PandorasAutomation.dll" (ByRef FileName As Byte, ByVal siteNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    ''' <summary>
    ''' Removal, spreading and reloading of media and meshes use the same folderId and fileId pair
    ''' that the assign calls use.
    ''' </summary>
    Declare Function AutoRemoveMediaById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Declare Function AutoRemoveMeshById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Declare Function AutoSpreadAll Lib "PandorasAutomation.dll" () As Boolean
    Declare Function AutoSpreadMediaById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Declare Function AutoSpreadMeshById Lib "PandorasAutomation.dll" (ByVal FolderId As Integer, ByVal fileId As Integer) As Boolean
    Declare Function AutoRemoveInconsistent Lib "PandorasAutomation.dll" () As Boolean
    ''' <summary>
    ''' Stores into sequence seqNum. AutoStoreActiveToTime below adds a target time as hours,
    ''' minutes, seconds and frames.
    ''' </summary>
    Declare Function AutoStoreActive Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Boolean
    Declare Function AutoStoreActiveToTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As Boolean
    ''' <summary>
    ''' The per-media option setters all take folderId and fileId, then one value. Most values are
    ''' Booleans; the deinterlacer is an Integer, so it selects among modes rather than switching on
    ''' or off.
    ''' </summary>
    Declare Function AutoSetMediaFrameBlendingById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal frameBlended As Boolean) As Boolean
    Declare Function AutoSetMediaDeinterlacingById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal deinterlacer As Integer) As Boolean
    Declare Function AutoSetMediaAnisotropicFilteringById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useFiltering As Boolean) As Boolean
    Declare Function AutoSetMediaUnderscanById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useUnderscan As Boolean) As Boolean
    Declare Function AutoSetMediaMpegColourSpaceById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useMpegColourSpace As Boolean) As Boolean
    Declare Function AutoSetMediaAlphaChannelById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useAlphaChannel As Boolean) As Boolean
    ''' <summary>
    ''' Text goes as an ANSI String. AutoSetTextWide and AutoCreateTextInputWide below take a ByRef
    ''' Byte instead, for a zero-terminated buffer the caller builds.
    ''' </summary>
    Declare Function AutoSetText Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal Text As String) As Boolean
    ''' <summary>
    ''' The timecode mode and the stop action are plain Integers. The offset uses the usual
    ''' four-part time.
    ''' </summary>
    Declare Function AutoSetSequenceTimeCodeMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal timeCodeMode As Integer) As Boolean
    Declare Function AutoSetSequenceTimeCodeOffset Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As Boolean
    Declare Function AutoSetSequenceTimeCodeStopAction Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal stopAction As Integer) As Boolean
    Declare Function AutoReloadMediaById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    Declare Function AutoReloadMeshById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    Declare Function AutoCreateTextInput Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal Text As String) As Boolean
    ''' <summary>
    ''' Private; AutoLoadProjectW builds the two zero-terminated UTF-8 buffers and passes their
    ''' first bytes.
    ''' </summary>
    Private Declare Function AutoLoadProject Lib "PandorasAutomation.dll" (ByRef Path As Byte, ByRef Name As Byte, ByVal saveExisting As Boolean) As Boolean
    ''' <summary>
    ''' save is passed through unchanged.
    ''' </summary>
    Declare Function AutoCloseProject Lib "PandorasAutomation.dll" (ByVal save As Boolean) As Boolean


    Declare Function AutoClearSelection Lib "PandorasAutomation.dll" () As Boolean

    Declare Function AutoSetDeviceAcceptDmxById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal acceptDmx As Boolean) As Boolean
    Declare Function AutoSetSiteAcceptDmxById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal acceptDmx As Boolean) As Boolean

    ''' <summary>
    ''' After site and device come an index and two id integers, all passed by value in this order.
    ''' </summary>
    Declare Function AutoSetDeviceDmxAddressById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal index As Integer, ByVal id1 As Integer, ByVal id2 As Integer) As Boolean

    ''' <summary>
    ''' Nine integers in a fixed order: site, device, sequence, then hours, minutes, seconds,
    ''' frames, then folder and file id. Swapping any two still compiles, because all of them are
    ''' Integer.
    ''' </summary>
    Declare Function AutoSetContentAtTime Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal seqNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer, ByVal FolderID As Integer, ByVal FileID As Integer) As Boolean

    ''' <summary>
    ''' ctEvents is passed by value. pEvents is ByRef Integer, so the native side receives the
    ''' address of the Integer the caller supplies.
    ''' </summary>
    Declare Function AutoSetChannelEvents Lib "PandorasAutomation.dll" (ByVal ctEvents As Integer, ByRef pEvents As Integer) As Boolean

    ''' <summary>
    ''' The InSelection variants act on the current layer selection instead of an explicit site and
    ''' device. Relative and OfKind forms follow below, and AutoClearSelection empties the
    ''' selection.
    ''' </summary>
    Declare Function AutoSetParamInSelection Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Integer) As Boolean
    Declare Function AutoAssignMeshToSelection Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean

    Declare Function AutoAssignMediaToSelection Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    Declare Function AutoSetParamRelativeInSelection Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Integer) As Boolean
    Declare Function AutoSetParamOfKindInSelection Lib "PandorasAutomation.dll" (ByVal paramKindId As Integer, ByVal value As Integer) As Boolean
    ''' <summary>
    ''' playMode is an Integer code. The Next variant drops cueId, and AutoSetIgnoreNextSequenceCue
    ''' takes a Boolean for the same sequence.
    ''' </summary>
    Declare Function AutoSetSequenceCuePlayMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal playMode As Integer) As Boolean
    Declare Function AutoSetNextSequenceCuePlayMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal playMode As Integer) As Boolean
    Declare Function AutoSetIgnoreNextSequenceCue Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal doIgnore As Boolean) As Boolean

    Declare Function AutoChangeFullscreenStateById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal enterFullscreen As Boolean) As Boolean
    ''' <summary>
    ''' Same as the ById form but addresses the site by an IP string, which is sent as ANSI text.
    ''' </summary>
    Declare Function AutoChangeFullscreenStateByIp Lib "PandorasAutomation.dll" (ByVal siteIP As String, ByVal enterFullscreen As Boolean) As Boolean

    Declare Function AutoSaveProject Lib "PandorasAutomation.dll" () As Boolean

    ''' <summary>
    ''' Private; AutoAddContentFromLocalNodeW supplies the zero-terminated UTF-8 path.
    ''' </summary>
    Private Declare Function AutoAddContentFromLocalNode Lib "PandorasAutomation.dll" (ByRef FullPath As Byte) As Boolean

    ''' <summary>
    ''' The parameter name centerontexxture stands as written; only its position and Boolean type
    ''' matter to the call.
    ''' </summary>
    Declare Function AutoSetTextCenterOnTexture Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal centerontexxture As Boolean) As Boolean
    Declare Function AutoSetTextTextureSize Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal width As Integer, ByVal height As Integer) As Boolean
    ''' <summary>
    ''' Private because font must arrive as zero-terminated UTF-8. AutoSetTextPropertiesW builds
    ''' that buffer and passes the size, style, alignment and colour integers unchanged.
    ''' </summary>
    Private Declare Function AutoSetTextProperties Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef font As Byte, ByVal size As Integer, ByVal style As Integer, ByVal alignment As Integer, ByVal colorRed As Integer, ByVal colorGreen As Integer, ByVal colorBlue As Integer) As Boolean

    ''' <summary>
    ''' Public, and no W wrapper exists for it here, so callers must pass the first element of their
    ''' own zero-terminated byte array. A bare Byte variable would give the native side a one-byte
    ''' buffer.
    ''' </summary>
    Declare Function AutoSetTextWide Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByRef Text As Byte) As Boolean

    Declare Function AutoCreateTextInputWide Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef Text As Byte) As Boolean
    ''' <summary>
    ''' Ip is a ByVal String and is marshalled as ANSI.
    ''' </summary>
    Declare Function AutoSetSiteIpById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal Ip As String) As Boolean


#Region "read params and current state"

    ''' <summary>
    ''' Fills a MediaType (64-byte name, 128-byte path). AutoGetMediaInfo1 fills the larger
    ''' MediaType1 with 1024-byte path fields. Both take an index and return success as a Boolean.
    ''' </summary>
    Public Declare Function AutoGetMediaInfo Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef minfo As MediaType) As Boolean
    Public Declare Function AutoGetMediaInfo1 Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef minfo As MediaType1) As Boolean
    ''' <summary>
    ''' Returns a Double even though AutoSetParam takes an Integer. A fractional value set through
    ''' AutoSetParamDouble can therefore come back unrounded.
    ''' </summary>
    Public Declare Function AutoGetParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String) As Double
    ''' <summary>
    ''' Same arguments as AutoSetParam. AutoSetParamExtended exposes the silent flag together with a
    ''' direct flag.
    ''' </summary>
    Declare Function AutoSetParamSilent Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByVal value As Integer) As Boolean
    Public Declare Function AutoGetLastError Lib "PandorasAutomation.dll" () As Integer
    Declare Function AutoIsLayerReallySelected Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    ''' <summary>
    ''' Fills a TimeType passed ByRef. The clip-remaining and until-next-cue queries below use the
    ''' same structure.
    ''' </summary>
    Declare Function AutoGetSequenceTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByRef time As TimeType) As Boolean
    Declare Function AutoGetSequenceTransportMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Integer
    Declare Function AutoGetClipRemainingTime Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal seqNum As Integer, ByRef time As TimeType) As Boolean
    Declare Function AutoGetRemainingTimeUntilNextCue Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByRef time As TimeType) As Boolean
    Declare Function AutoGetNumSelectedLayers Lib "PandorasAutomation.dll" () As Integer
    ''' <summary>
    ''' Fills a LayerType with the site and device numbers of one selected layer;
    ''' AutoGetNumSelectedLayers returns a count for the current selection.
    ''' </summary>
    Declare Function AutoGetSelectedLayer Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef layer As LayerType) As Boolean

#End Region

    ''' <summary>
    ''' Private; AutoAddFolderToProjectW passes the UTF-8 name buffer.
    ''' </summary>
    Private Declare Function AutoAddFolderToProject Lib "PandorasAutomation.dll" (ByRef name As Byte) As Boolean
    Declare Function AutoSetDeviceSelection Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal selectionMode As Integer) As Boolean
    ''' <summary>
    ''' Private; AutoAddContentToFolderW supplies both byte buffers, the full path first and the
    ''' folder name last.
    ''' </summary>
    Private Declare Function AutoAddContentToFolder Lib "PandorasAutomation.dll" (ByRef fullPath As Byte, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef folderName As Byte) As Boolean
    ''' <summary>
    ''' waitForConnection is passed to the native call, and the result reports success as a Boolean,
    ''' unlike AutoInitialize.
    ''' </summary>
    Declare Function AutoInitializeTCP Lib "PandorasAutomation.dll" (ByVal ipString As String, ByVal domainNumber As Integer, ByVal waitForConnection As Boolean) As Boolean
    Declare Function AutoGetNumMediaInProject Lib "PandorasAutomation.dll" () As Integer
#Region "double versions"
    ''' <summary>
    ''' This group mirrors the Integer setters with Double values. The Extended forms add silent and
    ''' direct flags, and the OfKind forms address the parameter by paramKindId instead of by name.
    ''' </summary>
    Declare Function AutoSetParamDouble Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double) As Boolean
    Declare Function AutoSetParamExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Integer, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    Declare Function AutoSetParamDoubleExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    Declare Function AutoSetParamOfKind Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Integer) As Boolean
    Declare Function AutoSetParamOfKindDouble Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Double) As Boolean
    Declare Function AutoSetParamOfKindExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Integer, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    Declare Function AutoSetParamOfKindDoubleExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Double, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    Declare Function AutoSetParamInSelectionDouble Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Double) As Boolean

    Declare Function AutoSetParamOfKindInSelectionDouble Lib "PandorasAutomation.dll" (ByVal paramKindId As Integer, ByVal value As Double) As Boolean
#End Region

    Declare Function AutoSetSellazaControllerFaderMapping Lib "PandorasAutomation.dll" (ByVal faderID As Integer, ByVal seqNum As Integer) As Boolean
    Declare Function AutoSetSellazaControllerCueMapping Lib "PandorasAutomation.dll" (ByVal cueBtnID As Integer, ByVal seqNum As Integer, ByVal cueId As Integer) As Boolean
    ''' <summary>
    ''' Private; AutoAddCueW encodes the cue name and passes the time parts and cueKindId unchanged.
    ''' </summary>
    Private Declare Function AutoAddCue Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer, ByRef Name As Byte, ByVal cueKindId As Integer) As Boolean
    Declare Function AutoRemoveCueById Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer) As Boolean
    Declare Function AutoRemoveAllCues Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Boolean

    ''' <summary>
    ''' Returns an Integer, not a Boolean. AutoRemoveGraphicLayer takes a siteId and a layerId;
    ''' AutoAddVideoLayer and AutoRemoveVideoLayer follow the same pattern.
    ''' </summary>
    Declare Function AutoAddGraphicLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer) As Integer
    Declare Function AutoRemoveGraphicLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer, ByVal layerId As Integer) As Boolean
    Declare Function AutoGetSequenceTransparency Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Integer
    Declare Function AutoSetParamRelativeDouble Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double) As Boolean
    Declare Function AutoSetParamRelativeInSelectionDouble Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Double) As Boolean

    Declare Function AutoBackupMode Lib "PandorasAutomation.dll" (ByVal EnablePBBackup As Boolean) As Boolean

    Declare Function AutoApplyView Lib "PandorasAutomation.dll" (ByVal ViewID As Integer) As Boolean

    Declare Function AutoSetSpareFromSpread Lib "PandorasAutomation.dll" (ByVal siteId As Integer, ByVal spareFromSpread As Boolean) As Boolean
    ''' <summary>
    ''' Both getters fill a ParamMediaType, which holds the folder and file ids plus a 1024-byte
    ''' path, for the named parameter on one device.
    ''' </summary>
    Declare Function AutoGetParamMedia Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByRef minfo As ParamMediaType) As Boolean
    Declare Function AutoGetParamObject Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByRef minfo As ParamMediaType) As Boolean
    ''' <summary>
    ''' mediaPath goes as ANSI text, and the result record comes back in the ParamMediaType passed
    ''' ByRef.
    ''' </summary>
    Declare Function AutoAddMediaIncrementID Lib "PandorasAutomation.dll" (ByVal mediaPath As String, ByVal siteNum As Integer, ByRef minfo As ParamMediaType) As Boolean
    Declare Function AutoIsSiteConnected Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean

    Declare Function AutoMoveLayerUp Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Declare Function AutoMoveLayerDown Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Declare Function AutoMoveLayerToFirstPosition Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Declare Function AutoMoveLayerToLastPosition Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Declare Function AutoAddVideoLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer) As Integer
    Declare Function AutoRemoveVideoLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer, ByVal layerId As Integer) As Boolean
    ''' <summary>
    ''' From here many results carry MarshalAs(UnmanagedType.I1), so the Boolean is read from a
    ''' single byte. Declarations without the attribute use the default four-byte Win32 BOOL. The
    ''' attribute has to match the width the native function returns.
    ''' </summary>
    Declare Function AutoSetEnableSellazaJogShuttle Lib "PandorasAutomation.dll" (ByVal enable As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    Declare Function AutoGetEnableSellazaJogShuttle Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetEnableSellazaFaderExt Lib "PandorasAutomation.dll" (ByVal enable As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    Declare Function AutoGetEnableSellazaFaderExt Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' pData takes the first element of a byte array, so the native side gets the buffer's start
    ''' address. size and tupleDimension travel by value next to it.
    ''' </summary>
    Declare Function AutoSetParamByteTuples Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByVal tupleDimension As Integer, ByRef pData As Byte, ByVal size As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private, like the media variant on the next line. The name goes as UTF-8 bytes, while
    ''' pParamName stays a ByVal String marshalled as ANSI.
    ''' </summary>
    Private Declare Function AutoAssignMeshByName Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByRef pMeshName As Byte, ByVal pParamName As String) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAssignMediaByName Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByRef pMediaName As Byte, ByVal pParamName As String) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private; AutoAddContentFolderW passes the folder path and project path as separate
    ''' zero-terminated UTF-8 buffers.
    ''' </summary>
    Private Declare Function AutoAddContentFolder Lib "PandorasAutomation.dll" (ByRef pFolderPath As Byte, ByVal siteNum As Integer, _
         ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef pProjectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoRemoveContentByName Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal allEquallyNamed As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRemoveAllResources Lib "PandorasAutomation.dll" (ByVal removeFolder As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddFolderToProjectPath Lib "PandorasAutomation.dll" (ByRef pName As Byte, ByRef pFolderRoot As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoRemoveFolderFromProject Lib "PandorasAutomation.dll" (ByRef pFolderPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The cue wait time and jump target use the four-part time. The jump count and trigger-count
    ''' reset take only the sequence and cue.
    ''' </summary>
    Declare Function AutoSetSequenceCueWaitTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    Declare Function AutoSetSequenceCueJumpTargetTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetSequenceCueJumpCount Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal jumpCount As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoResetSequenceCueTriggerCount Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Consistency can be queried three ways. By DMX ids it returns an Integer here, or a one-byte
    ''' Boolean in AutoGetContentIsConsistentById. By project path it returns an Integer through
    ''' AutoGetContentIsConsistentByNameW.
    ''' </summary>
    Declare Function AutoGetContentIsConsistent Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Integer
    Private Declare Function AutoGetContentIsConsistentByName Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte) As Integer
    ''' <summary>
    ''' Takes no arguments and returns an Integer; AutoRemoveSequence takes a seqNum.
    ''' </summary>
    Public Declare Function AutoCreateSequence Lib "PandorasAutomation.dll" () As Integer

    Declare Function AutoRemoveSequence Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Function AutoRemoveContentFromProjectById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Function AutoRemoveAllResourcesFromProject Lib "PandorasAutomation.dll" (ByVal removeAllFolder As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private; AutoCreateNewFolderInProjectW encodes the new name and the project path separately.
    ''' </summary>
    Private Declare Function AutoCreateNewFolderInProject Lib "PandorasAutomation.dll" (ByRef pName As Byte, ByRef pProjectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoGetContentIsConsistentById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' These local-node content adders are all Private; each has a W wrapper below that supplies
    ''' zero-terminated UTF-8 buffers.
    ''' </summary>
    Private Declare Function AutoAddContentFromLocalNodeToFolder Lib "PandorasAutomation.dll" (ByRef Fullpath As Byte, ByRef Foldername As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    Private Declare Function AutoAddContentFolderFromLocalNode Lib "PandorasAutomation.dll" (ByRef FolderPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFolderFromLocalNodeToFolder Lib "PandorasAutomation.dll" (ByRef FolderPath As Byte, ByRef Foldername As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoGetIsConnected Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private, as is the ByName form; the URL and project path go as UTF-8 through
    ''' AutoSetBrowserURLW and AutoSetBrowserURLByNameW.
    ''' </summary>
    Private Declare Function AutoSetBrowserURL Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef pURL As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetBrowserURLByName Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByRef pURL As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetNodeOfSiteIsAudioClockMaster Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal isMaster As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private; AutoMoveContentToFolderW encodes both names.
    ''' </summary>
    Private Declare Function AutoMoveContentToFolder Lib "PandorasAutomation.dll" (ByRef pContentName As Byte, ByRef pFolderName As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private, like AutoSpreadResource; both take a single project path buffer from their W
    ''' wrappers.
    ''' </summary>
    Private Declare Function AutoReloadResource Lib "PandorasAutomation.dll" (ByRef projectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSpreadResource Lib "PandorasAutomation.dll" (ByRef projectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetParamRelativeDoubleExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double, ByVal silent As Boolean, ByVal direct As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Mouse and touch input take siteNum and outputNum. Keyboard input takes only siteNum, an
    ''' event type and a key code.
    ''' </summary>
    Declare Function AutoSendMouseInput Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal outputNum As Integer, ByVal eventtype As Integer, ByVal screenPosX As Integer, ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSendTouchInput Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal outputNum As Integer, ByVal touchId As Integer, ByVal touchType As Integer, ByVal screenPosX As Integer, ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSendKeyboardInput Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal eventType As Integer, ByVal keycode As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' treeItemIndex uses the same index space as AutoGetTreeItemInfo. PBA_GetProjectTree calls
    ''' both with the same i, from 0 to the count from AutoGetNumTreeItemsInProject minus one.
    ''' </summary>
    Declare Function AutoGetMediaInfoFromTreeItem Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByRef minfo As MediaType1) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoGetTreeItemInfo Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef minfo As TreeItemType) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoGetNumTreeItemsInProject Lib "PandorasAutomation.dll" () As Integer
    ''' <summary>
    ''' Private, together with the tree-item content adders that follow; their W wrappers pass UTF-8
    ''' buffers and the tree index.
    ''' </summary>
    Private Declare Function AutoAddFolderToTreeItem Lib "PandorasAutomation.dll" (ByRef name As Byte, ByVal index As Integer) As Boolean
    Private Declare Function AutoAddContentToTreeItem Lib "PandorasAutomation.dll" (ByRef fullPath As Byte, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal treeItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFromLocalNodeToTreeItem Lib "PandorasAutomation.dll" (ByRef fullPath As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFolderFromLocalNodeToTreeItem Lib "PandorasAutomation.dll" (ByRef folder As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Moves, removes and reloads by tree index work on the same indexes, so a move or removal can
    ''' change the numbering PBA_GetProjectTree saw earlier.
    ''' </summary>
    Declare Function AutoMoveTreeItem Lib "PandorasAutomation.dll" (ByVal itemIdFrom As Integer, ByVal itemIdTo As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRemoveTreeItem Lib "PandorasAutomation.dll" (ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' data is ByRef Object here. AutoGetThumbnailByPathW passes its Object argument, so that
    ''' wrapper calls this overload and not the Byte() one.
    ''' </summary>
    Declare Function AutoGetThumbnailByPath Lib "PandorasAutomation.dll" (ByRef path As Byte, ByRef width As Integer, ByRef height As Integer, ByRef data As Object) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoGetThumbnailByItemIndex Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByRef width As Integer, ByRef height As Integer, ByRef data As Object) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private; AutoReloadAndSpreadResourceByPathW encodes the path. The ItemIndex and DmxId forms
    ''' below are public and take only integers.
    ''' </summary>
    Private Declare Function AutoReloadAndSpreadResourceByPath Lib "PandorasAutomation.dll" ( _
        ByRef pProjectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoReloadAndSpreadResourceByItemIndex Lib "PandorasAutomation.dll" (ByVal treeItemId As Integer) _
        As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoReloadAndSpreadResourceByDmxId Lib "PandorasAutomation.dll" (ByVal dmxfolderId As Integer, ByVal dmxId As Integer) _
        As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Both encryption calls are Private and take one zero-terminated UTF-8 buffer, built by
    ''' AutoAddEncryptionKeyW and AutoAddEncryptionPolicyW.
    ''' </summary>
    Private Declare Function AutoAddEncryptionKey Lib "PandorasAutomation.dll" (ByRef Key As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddEncryptionPolicy Lib "PandorasAutomation.dll" (ByRef Policy As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Asset removal has three addressing forms: project path, DMX ids, or tree index. Only the
    ''' path form needs a byte buffer and is Private.
    ''' </summary>
    Private Declare Function AutoRemoveAssetOnSite Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRemoveAssetOnSiteById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRemoveAssetOnSiteByTreeItem Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' All three attach forms need the local path as bytes, so all are Private and are wrapped by
    ''' AutoAttachAssetOnSiteW, AutoAttachAssetOnSiteByIdW and AutoAttachAssetOnSiteByTreeItemW.
    ''' </summary>
    Private Declare Function AutoAttachAssetOnSite Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal SiteID As Integer, ByRef pLocalPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAttachAssetOnSiteById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal SiteID As Integer, ByRef pLocalPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAttachAssetOnSiteByTreeItem Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByVal SiteID As Integer, ByRef pLocalPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' value is a Double, and SiteID chooses the site.
    ''' </summary>
    Declare Function AutoSetASIOMasterVolume Lib "PandorasAutomation.dll" (ByVal SiteID As Integer, ByVal value As Double) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' With data typed Byte(), calls bind to this overload.
    ''' </summary>
    Private Declare Function AutoGetThumbnailByPath Lib "PandorasAutomation.dll" (ByRef Path As Byte, ByRef width As Integer, ByRef height As Integer, ByRef data As Byte()) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Public overload of the item-index thumbnail call with data typed Byte(). An argument
    ''' declared Byte() binds here, and an Object argument binds to the declaration earlier in the
    ''' module.
    ''' </summary>
    Declare Function AutoGetThumbnailByItemIndex Lib "PandorasAutomation.dll" (ByVal treeItemindex As Integer, ByRef width As Integer, ByRef height As Integer, ByRef data As Byte()) As <MarshalAs(UnmanagedType.I1)> Boolean
#Region "OnScreenPlaylist"

    ''' <summary>
    ''' Each playlist operation comes in three forms: by DMX folder and id, by project path, or by
    ''' tree item id. The path forms are Private and go through W wrappers; in the note setters
    ''' every form is Private because the note is a byte buffer.
    ''' </summary>
    Declare Function AutoCreatePlaylist Lib "PandorasAutomation.dll" (ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoCreatePlaylistByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistFolderPath As Byte, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoCreatePlaylistByItemId Lib "PandorasAutomation.dll" (ByVal playlistFolderItemId As Integer, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The playlist folder path is a ByRef Byte buffer, but pResourceFolderPath is a ByVal String.
    ''' The two paths therefore cross with different encodings.
    ''' </summary>
    Private Declare Function AutoCreatePlaylistFromFolderByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistFolderPath As Byte, ByVal pResourceFolderPath As String, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoCreatePlaylistFromFolderByItemId Lib "PandorasAutomation.dll" (ByVal playlistFolderItemId As Integer, ByVal resourceFolderItemId As Integer, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoPushBackPlaylistEntryByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal resourceDmxFolderId As Integer, ByVal resourceDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoPushBackPlaylistEntryByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByRef pResourcePath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoPushBackPlaylistEntryByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal resourceItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoInsertPlaylistEntryByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal resourceDmxFolderId As Integer, ByVal resourceDmxId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoInsertPlaylistEntryByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByRef pResourcePath As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoInsertPlaylistEntryByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal resourceItemId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRemovePlaylistEntryByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoRemovePlaylistEntryByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRemovePlaylistEntryByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The size getters return an Integer count, not a Boolean.
    ''' </summary>
    Declare Function AutoGetPlaylistSizeByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer) As Integer
    Private Declare Function AutoGetPlaylistSizeByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte) As Integer
    Declare Function AutoGetPlaylistSizeByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer) As Integer
    Declare Function AutoSetPlayListEntryIndexByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryIndexByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryIndexByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The duration, fade-out, in-point and out-point setters all take an entry index and then the
    ''' four-part time.
    ''' </summary>
    Declare Function AutoSetPlayListEntryDurationByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryDurationByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryDurationByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryFadeOutTimeByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryFadeOutTimeByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryFadeOutTimeByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryInPointByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryInPointByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryInPointByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryOutPointByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryOutPointByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryOutPointByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Transitions take a fadeFxId and no entry index.
    ''' </summary>
    Declare Function AutoSetPlayListEntryTransitionByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryTransitionByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSetPlayListEntryTransitionByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryNoteByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByRef pNote As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryNoteByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByRef pNote As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoSetPlayListEntryNoteByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByRef pNote As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
#End Region

    ''' <summary>
    ''' Private; AutoRecordLiveInputByIdW encodes the file name and the encoding preset. The
    ''' duration is the usual four integers.
    ''' </summary>
    Private Declare Function AutoRecordLiveInputById Lib "PandorasAutomation.dll" (ByVal folderID As Integer, ByVal fileID As Integer, ByRef pFilename As Byte, _
        ByRef pEncodingPreset As Byte, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, _
        ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The Start forms drop the duration; AutoRecordLiveInputStop takes no arguments.
    ''' </summary>
    Private Declare Function AutoRecordLiveInputByIdStart Lib "PandorasAutomation.dll" (ByVal folderID As Integer, ByVal fileID As Integer, ByRef pFilename As Byte, _
        ByRef pEncodingPreset As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoRecordLiveInputStop Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The name-addressed recording forms take three byte buffers: live input, file name and
    ''' preset.
    ''' </summary>
    Private Declare Function AutoRecordLiveInputByName Lib "PandorasAutomation.dll" (ByRef pLiveInput As Byte, ByRef pFilename As Byte, _
        ByRef pEncodingPreset As Byte, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, _
        ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoRecordLiveInputByNameStart Lib "PandorasAutomation.dll" (ByRef pLiveInput As Byte, ByRef pFilename As Byte, _
        ByRef pEncodingPreset As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private; AutoExportVideoW encodes the file name and preset. Start and end times are eight
    ''' separate integers for one seqNum.
    ''' </summary>
    Private Declare Function AutoExportVideo Lib "PandorasAutomation.dll" (ByRef pFilename As Byte, ByRef pEncodingPreset As Byte, ByVal seqNum As Integer,
                                           ByVal startHour As Integer, ByVal startMinute As Integer, ByVal startSec As Integer,
                                           ByVal startFrame As Integer, ByVal endHour As Integer, ByVal endMinute As Integer,
                                           ByVal endSecond As Integer, ByVal endFrame As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Same arguments as AutoSendMouseInput, except that the second integer is named devicenum
    ''' instead of outputNum. The touch variant follows the same pattern.
    ''' </summary>
    Declare Function AutoSendMouseInputFirstPass Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, _
                                         ByVal devicenum As Integer, _
                                         ByVal eventtype As Integer, _
                                         ByVal screenPosX As Integer, _
                                         ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Declare Function AutoSendTouchInputFirstPass Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, _
                                         ByVal devicenum As Integer, _
                                         ByVal touchid As Integer, _
                                         ByVal touchtype As Integer, _
                                         ByVal screenPosX As Integer, _
                                         ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean


    ''' <summary>
    ''' The WithId variants add explicit folder and file ids to the local-node content adders. The
    ''' two tree-item forms take their path as a ByVal String, not as bytes.
    ''' </summary>
    Private Declare Function AutoAddContentFromLocalNodeWithId Lib "PandorasAutomation.dll" (ByRef FullPath As Byte, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFromLocalNodeToFolderWithId Lib "PandorasAutomation.dll" (ByRef Fullpath As Byte, ByRef Foldername As Byte, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFromLocalNodeToTreeItemWithId Lib "PandorasAutomation.dll" (ByVal fullPath As String, ByVal index As Integer, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFolderFromLocalNodeWithId Lib "PandorasAutomation.dll" (ByRef FolderPath As Byte, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFolderFromLocalNodeToFolderWithId Lib "PandorasAutomation.dll" (ByRef FolderPath As Byte, ByRef Foldername As Byte, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Private Declare Function AutoAddContentFolderFromLocalNodeToTreeItemWithId Lib "PandorasAutomation.dll" (ByVal folder As String, ByVal index As Integer, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Private; AutoSetContentIdW encodes the project path and passes the new folder and file ids.
    ''' </summary>
    Private Declare Function AutoSetContentId Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal folderID As Integer, ByVal fileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Declared Public, with four integers: site, then channel, subnet and universe.
    ''' </summary>
    Public Declare Function AutoSetSiteDmxAddressById Lib "PandorasAutomation.dll" (ByVal Site As Integer, ByVal Channel As Integer, ByVal Subnet As Integer, ByVal Universe As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
#End Region

    ''' <summary>
    ''' Public setting that starts as True.
    ''' </summary>
    Public PBAModeTCP As Boolean = True

    ''' <summary>
    ''' Shared collection that only PBA_GetProjectTree fills, keyed by the tree index as a string. A
    ''' lookup such as PBA_ProjectItemCollection("3") finds tree item 3. Positional access is
    ''' 1-based and skips unhandled items, so positions need not line up with tree indexes.
    ''' </summary>
    Public PBA_ProjectItemCollection As New Collection
    ''' <summary>
    ''' Rebuilds the project view from the native tree list. Pathlist(i) gets a display path and
    ''' PathIDList(i) the decoded id path for tree index i, and each Folder, Media, Mesh or
    ''' TextAsset item gets a PBProjectItem in PBA_ProjectItemCollection. Both arrays are ByRef and
    ''' reallocated here, so the caller's earlier arrays are replaced. DefaultStillImageTime
    ''' supplies the length text for media whose reported length is all zero.
    ''' </summary>
    Sub PBA_GetProjectTree(ByVal DefaultStillImageTime As TimeSpan, ByRef Pathlist() As String, ByRef PathIDList() As String, Optional ByVal listXFiles As Boolean = False)
        ' Cleared first because keys are tree indexes as strings. On a second call without this,
        ' adding key "0" again would throw, since a VB Collection rejects duplicate keys.
        PBA_ProjectItemCollection.Clear()
        ' ReDim takes an upper bound, so count minus one gives exactly count slots. A count of 0
        ' gives ReDim Pathlist(-1), an empty array, and the loop does nothing.
        ReDim Pathlist(AutoGetNumTreeItemsInProject - 1)
        ' Sized from Pathlist so both arrays stay index-aligned. Entries for unhandled types stay
        ' Nothing in both.
        ReDim PathIDList(Pathlist.Length - 1)
        For i = 0 To Pathlist.Length - 1
            ' A new structure for each index, whose type starts at 0 (Undefined). Unless the
            ' native call writes a type, the index matches none of the branches and gets no
            ' collection entry.
            Dim tinfo As New TreeItemType
            ' The Boolean result is ignored; the branches below decide only on tinfo.type.
            AutoGetTreeItemInfo(i, tinfo)
            ' The four Ifs are separate rather than ElseIf, but type holds one value, so at most
            ' one branch runs per index.
            If tinfo.type = TreeItemTypes.Folder Then
                Pathlist(i) = GetStringFrom1024Bytes(tinfo.projectPath)
                ' Forward slashes become backslashes for display, but projectItem.ProjectPath keeps
                ' the native form.
                Pathlist(i) = Pathlist(i).Replace("/", "\")
                ' Folder and Media id paths keep their forward slashes; only the Mesh and
                ' TextAsset branches convert them.
                PathIDList(i) = GetStringFrom256Bytes(tinfo.idPath)
                Dim projectItem As New PBProjectItem
                projectItem.ID = i
                projectItem.Type = PBProjectItem.Types.Folder
                projectItem.ProjectPath = GetStringFrom1024Bytes(tinfo.projectPath)
                ' ID and key both come from i, so an item found by key can be traced back to its
                ' tree index and its arrays slot.
                PBA_ProjectItemCollection.Add(projectItem, i.ToString)
            End If
            ' Media entries take their display path from the media record, not the tree record,
            ' and append the DMX id pair.
            If tinfo.type = TreeItemTypes.Media Then
                Dim minfo As New MediaType1
                ' Reads the media details for the same index i, so the ids and length belong to
                ' this entry.
                AutoGetMediaInfoFromTreeItem(i, minfo)
                ' Both ids must be -1 to get the "[-]" marker, and And evaluates both comparisons.
                ' For projectPath "Clips/intro.mov" with folder 2 and id 7, the entry becomes
                ' "Clips\intro.mov[2,7]" after the slash replacement. With only one id at -1, for
                ' example -1 and 7, it becomes "Clips\intro.mov[-1,7]".
                If minfo.dmxFolderId = -1 And minfo.dmxId = -1 Then
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[-]"
                Else
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[" + CStr(minfo.dmxFolderId) + "," + CStr(minfo.dmxId) + "]"
                End If
                ' The slash replacement runs after the id suffix is appended; the suffix holds no
                ' slashes, so only the path part changes.
                Pathlist(i) = Pathlist(i).Replace("/", "\")
                PathIDList(i) = GetStringFrom256Bytes(tinfo.idPath)
                'this is a media item
                Dim projectItem As New PBProjectItem
                projectItem.ID = i
                ' ProjectPath keeps the undecorated native path, without the id suffix or
                ' backslashes, unlike Pathlist(i).
                projectItem.ProjectPath = GetStringFrom1024Bytes(minfo.projectPath)
                ' All four Length fields must be zero for DefaultStillImageTime to be used, so a
                ' one-frame length counts as a real length. Frames never appear in the text, in
                ' either form.
                If minfo.Length.Hours = 0 And minfo.Length.Minutes = 0 And minfo.Length.Seconds = 0 And minfo.Length.Frames = 0 Then
                    ' TimeSpan.Hours is the hours component only. A span of 1 day 2 hours shows as
                    ' 2, and 10 seconds becomes "0:0:10" because CStr adds no zero padding.
                    projectItem.Length = CStr(DefaultStillImageTime.Hours) + ":" + CStr(DefaultStillImageTime.Minutes) + ":" + CStr(DefaultStillImageTime.Seconds)
                Else
                    ' Copies the reported length without padding. For example, Hours 0, Minutes 3,
                    ' Seconds 5 gives "0:3:5".
                    projectItem.Length = CStr(minfo.Length.Hours) + ":" + CStr(minfo.Length.Minutes) + ":" + CStr(minfo.Length.Seconds)
                End If

                PBA_ProjectItemCollection.Add(projectItem, i.ToString)
            End If
            ' Mesh entries decorate their display path exactly like Media entries, but carry no
            ' length.
            If tinfo.type = TreeItemTypes.Mesh Then
                Dim minfo As New MediaType1
                AutoGetMediaInfoFromTreeItem(i, minfo)
                Pathlist(i) = GetStringFrom1024Bytes(tinfo.projectPath)
                ' The path just taken from tinfo is replaced here by the media record's path plus
                ' the id suffix, or "[-]" when both ids are -1.
                If minfo.dmxFolderId = -1 And minfo.dmxId = -1 Then
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[-]"
                Else
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[" + CStr(minfo.dmxFolderId) + "," + CStr(minfo.dmxId) + "]"
                End If
                Pathlist(i) = Pathlist(i).Replace("/", "\")
                PathIDList(i) = GetStringFrom256Bytes(tinfo.idPath)
                ' Mesh and TextAsset id paths are turned into backslash form, like their display
                ' paths.
                PathIDList(i) = PathIDList(i).Replace("/", "\")
                Dim projectItem As New PBProjectItem
                projectItem.ID = i
                ' Type is set to Mesh and ProjectPath comes from the media record, as in the Media
                ' branch.
                projectItem.Type = PBProjectItem.Types.Mesh
                projectItem.ProjectPath = GetStringFrom1024Bytes(minfo.projectPath)
                PBA_ProjectItemCollection.Add(projectItem, i.ToString)
            End If
            ' TextAsset entries follow the Mesh pattern: decorated display path, backslashed id
            ' path, and an item typed TextAsset.
            If tinfo.type = TreeItemTypes.TextAsset Then
                Dim minfo As New MediaType1
                AutoGetMediaInfoFromTreeItem(i, minfo)
                Pathlist(i) = GetStringFrom1024Bytes(tinfo.projectPath)
                If minfo.dmxFolderId = -1 And minfo.dmxId = -1 Then
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[-]"
                Else
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[" + CStr(minfo.dmxFolderId) + "," + CStr(minfo.dmxId) + "]"
                End If
                Pathlist(i) = Pathlist(i).Replace("/", "\")
                PathIDList(i) = GetStringFrom256Bytes(tinfo.idPath)
                PathIDList(i) = PathIDList(i).Replace("/", "\")
                'this is a text item
                Dim projectItem As New PBProjectItem
                projectItem.ID = i
                projectItem.Type = PBProjectItem.Types.TextAsset
                projectItem.ProjectPath = GetStringFrom1024Bytes(minfo.projectPath)
                ' Keyed by i like every other entry, so a text item is found the same way as
                ' media, meshes and folders.
                PBA_ProjectItemCollection.Add(projectItem, i.ToString)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Encodes FileName as UTF-8, appends a zero byte and passes the buffer's first element ByRef
    ''' to the private AutoAddContent, returning its result. For "clip.mp4", GetBytes yields 8
    ''' bytes, and ReDim Preserve b(8) grows the array to 9 with a final 0. A Nothing FileName makes
    ''' UTF8.GetBytes throw ArgumentNullException before any native call.
    ''' </summary>
    Public Function AutoAddContentW(ByVal FileName As String, ByVal siteNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
        Dim b As Byte() = {}
        Dim res As Boolean
        ' A character outside ASCII becomes several bytes (é takes 2), so the buffer length counts
        ' bytes, not characters.
        b = UTF8.GetBytes(FileName)
        ' ReDim takes an upper bound, not a length, so b(b.Length) adds exactly one element.
        ' Preserve keeps the encoded bytes, and the new element is 0, which ends the
        ' zero-terminated text.
        ReDim Preserve b(b.Length)
        ' After the ReDim the array has at least one element, so even an empty FileName reaches
        ' the native call as a lone zero byte.
        If b.Length > 0 Then
            ' Passing b(0) to a ByRef Byte parameter gives the native function the address of the
            ' first byte, and the rest of the buffer follows it in the same array.
            res = AutoAddContent(b(0), siteNum, folderId, fileId)
            Return res
        End If
    End Function

    ''' <summary>
    ''' Builds two zero-terminated UTF-8 buffers, for Path and for Name, and passes both first
    ''' elements to AutoLoadProject with saveExisting unchanged. Both strings must be non-Nothing.
    ''' </summary>
    Public Function AutoLoadProjectW(ByVal Path As String, ByVal Name As String, ByVal saveExisting As Boolean) As Boolean
        Dim b As Byte() = {}, c As Byte() = {}
        Dim res As Boolean
        b = UTF8.GetBytes(Path)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(Name)
        ReDim Preserve c(c.Length)
        ' And is not short-circuit, so both lengths are evaluated. Each buffer holds at least its
        ' terminator, so the condition holds.
        If b.Length > 0 And c.Length > 0 Then
            res = AutoLoadProject(b(0), c(0), saveExisting)
            Return res
        End If
    End Function

    ''' <summary>
    ''' Single-buffer wrapper: FullPath becomes zero-terminated UTF-8, and the native result is
    ''' returned.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeW(ByVal FullPath As String) As Boolean
        Dim b As Byte() = {}
        Dim res As Boolean
        b = UTF8.GetBytes(FullPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            res = AutoAddContentFromLocalNode(b(0))
            Return res
        End If
    End Function

    ''' <summary>
    ''' Only font is converted to bytes; size, style, alignment and the three colour integers pass
    ''' through unchanged. For font "Arial" the buffer is 6 bytes: five letters plus the zero.
    ''' </summary>
    Public Function AutoSetTextPropertiesW(ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal font As String, ByVal size As Integer, ByVal style As Integer, ByVal alignment As Integer, ByVal colorRed As Integer, ByVal colorGreen As Integer, ByVal colorBlue As Integer) As Boolean
        Dim b As Byte() = {}
        Dim res As Boolean
        b = UTF8.GetBytes(font)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            res = AutoSetTextProperties(dmxFolderId, dmxId, b(0), size, style, alignment, colorRed, colorGreen, colorBlue)
            Return res
        End If
    End Function

    ''' <summary>
    ''' Decodes a zero-terminated UTF-8 field such as TreeItemType.projectPath or
    ''' MediaType1.projectPath, returning String.Empty for a Nothing array. It indexes up to 1023,
    ''' so the array needs at least 1024 elements; the ByValArray fields provide that.
    ''' </summary>
    Function GetStringFrom1024Bytes(ByVal ibytes As Byte()) As String
        Dim idx As Integer
        If Not ibytes Is Nothing Then
            ' Scans from the start for the first zero byte. Its position becomes idx, which equals
            ' the number of text bytes before it.
            For i = 0 To 1023
                If ibytes(i) = 0 Then
                    idx = i
                    Exit For
                End If

            Next
            ' Decodes bytes 0 to idx-1. For "Media" followed by 0, idx is 5 and the result is
            ' "Media". If none of the 1024 bytes is zero, idx keeps its initial 0 and the result
            ' is empty.
            Return UTF8.GetString(ibytes, 0, idx)
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Single-buffer wrapper around AutoAddFolderToProject. The name is sent as zero-terminated
    ''' UTF-8.
    ''' </summary>
    Public Function AutoAddFolderToProjectW(ByVal name As String) As Boolean
        Dim b As Byte() = {}
        Dim res As Boolean
        b = UTF8.GetBytes(name)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            res = AutoAddFolderToProject(b(0))
            Return res
        End If
    End Function

    ''' <summary>
    ''' fullPath and folderName become separate zero-terminated buffers, and siteNum and the two DMX
    ''' ids pass through. The native argument order puts the folder buffer last, after the ids.
    ''' </summary>
    Public Function AutoAddContentToFolderW(fullPath As String, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, _
                                           ByVal dmxId As Integer, ByVal folderName As String) As Boolean
        Dim b As Byte() = {}, c As Byte() = {}, d As Byte() = {}
        Dim res As Boolean

        b = UTF8.GetBytes(fullPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(folderName)
        ReDim Preserve c(c.Length)


        If b.Length > 0 And c.Length > 0 Then
            res = AutoAddContentToFolder(b(0), siteNum, dmxFolderId, dmxId, c(0))
            Return res
        End If
    End Function
    ''' <summary>
    ''' Double counterpart of AutoSetParamMultiSite, calling AutoSetParamDouble for each Point with
    ''' X as site and Y as device. Only the last device's result is returned, and a Nothing or empty
    ''' array gives False.
    ''' </summary>
    Public Function AutoSetParamDoubleMultiSite(ByVal devices() As Point, ByVal ParamName As String, ByVal value As Double) As Boolean
        If devices Is Nothing Then Return False
        Dim setSite As Boolean
        For i = 0 To devices.Length - 1
            setSite = AutoSetParamDouble(devices(i).X, devices(i).Y, ParamName, value)
        Next
        Return setSite
    End Function
    ''' <summary>
    ''' Encodes the cue name and passes the time parts and cueKindId unchanged. Unlike most wrappers
    ''' here, the result is returned after the If, so there is a single exit. It still carries the
    ''' native result, because the guard passes for any non-Nothing name.
    ''' </summary>
    Public Function AutoAddCueW(ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer, ByVal Name As String, ByVal cueKindId As Integer) As Boolean

        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(Name)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddCue(seqNum, cueId, hours, minutes, seconds, frames, b(0), cueKindId)
        End If
        Return s

    End Function

    ''' <summary>
    ''' Only the mesh name is converted to bytes. pParamName goes to a ByVal String parameter and is
    ''' marshalled as ANSI.
    ''' </summary>
    Public Function AutoAssignMeshByNameW(ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal pMeshName As String, ByVal pParamName As String) As Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pMeshName)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAssignMeshByName(siteNum, deviceNum, b(0), pParamName)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Same shape as the mesh variant: the media name as UTF-8 bytes, the parameter name as an ANSI
    ''' String.
    ''' </summary>
    Public Function AutoAssignMediaByNameW(ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal pMediaName As String, ByVal pParamName As String) As Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pMediaName)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAssignMediaByName(siteNum, deviceNum, b(0), pParamName)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Calls AutoAssignMediaByNameW for each Point, so the name is encoded again for each device.
    ''' Only the last call's result is returned, and a Nothing or empty array gives False.
    ''' </summary>
    Public Function AutoAssignMediaByNameMultiSite(ByVal devices() As Point, ByVal pMediaName As String, ByVal pParamName As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        If devices Is Nothing Then Return False
        Dim setSite As Boolean
        For i = 0 To devices.Length - 1
            setSite = AutoAssignMediaByNameW(devices(i).X, devices(i).Y, pMediaName, pParamName)
        Next
        Return setSite
    End Function
    ''' <summary>
    ''' Encodes the source folder path and the project path separately; siteNum and the DMX ids sit
    ''' between them in the native argument order.
    ''' </summary>
    Public Function AutoAddContentFolderW(ByVal pFolderPath As String, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal pProjectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pFolderPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pProjectPath)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoAddContentFolder(b(0), siteNum, dmxFolderId, dmxId, c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' One project path buffer; allEquallyNamed passes unchanged.
    ''' </summary>
    Public Function AutoRemoveContentByNameW(ByVal pProjectPath As String, ByVal allEquallyNamed As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoRemoveContentByName(b(0), allEquallyNamed)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the new folder name and the folder root; each gets its own terminator.
    ''' </summary>
    Public Function AutoAddFolderToProjectPathW(ByVal pName As String, ByVal pFolderRoot As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pName)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pFolderRoot)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoAddFolderToProjectPath(b(0), c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Single-buffer wrapper for removing a project folder by path.
    ''' </summary>
    Public Function AutoRemoveFolderFromProjectW(ByVal pFolderPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pFolderPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoRemoveFolderFromProject(b(0))
            Return s
        End If
    End Function


    ''' <summary>
    ''' Returns the native Integer, not a Boolean. If the guard ever failed, the function would fall
    ''' off its end and return 0.
    ''' </summary>
    Public Function AutoGetContentIsConsistentByNameW(ByVal pProjectPath As String) As Integer
        Dim b As Byte() = {}, s As Integer
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoGetContentIsConsistentByName(b(0))
            Return s
        End If

    End Function
    ''' <summary>
    ''' The name and the project path are encoded separately and passed in that order.
    ''' </summary>
    Public Function AutoCreateNewFolderInProjectW(ByVal pName As String, ByVal pProjectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pName)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pProjectPath)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoCreateNewFolderInProject(b(0), c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the full path and the target folder name for the local-node add.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeToFolderW(ByVal Fullpath As String, ByVal Foldername As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(Fullpath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(Foldername)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoAddContentFromLocalNodeToFolder(b(0), c(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Single-buffer wrapper; FolderPath becomes zero-terminated UTF-8.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeW(ByVal FolderPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(FolderPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFolderFromLocalNode(b(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Two buffers, the folder path and the target folder name, each with its own terminator.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeToFolderW(ByVal FolderPath As String, ByVal Foldername As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(FolderPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(Foldername)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoAddContentFolderFromLocalNodeToFolder(b(0), c(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Only the URL is encoded; the DMX folder and id select the target by value.
    ''' </summary>
    Public Function AutoSetBrowserURLW(ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal pURL As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pURL)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetBrowserURL(dmxFolderId, dmxId, b(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Encodes the project path and the URL separately, so both reach the native side as UTF-8.
    ''' </summary>
    Public Function AutoSetBrowserURLByNameW(ByVal pProjectPath As String, ByVal pURL As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pURL)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoSetBrowserURLByName(b(0), c(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Encodes the content name and the folder name separately and passes them in that order.
    ''' </summary>
    Public Function AutoMoveContentToFolderW(ByVal pContentName As String, ByVal pFolderName As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pContentName)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pFolderName)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoMoveContentToFolder(b(0), c(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Single-buffer wrapper for reloading one resource by project path.
    ''' </summary>
    Public Function AutoReloadResourceW(ByVal projectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(projectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoReloadResource(b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Single-buffer wrapper for spreading one resource by project path.
    ''' </summary>
    Public Function AutoSpreadResourceW(ByVal projectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(projectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSpreadResource(b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Same scan as GetStringFrom1024Bytes, but limited to 256 bytes, for TreeItemType.idPath. With
    ''' no zero in the first 256 bytes the result is empty, and an array shorter than 256 without an
    ''' earlier zero raises IndexOutOfRangeException.
    ''' </summary>
    Public Function GetStringFrom256Bytes(ByVal ibytes As Byte()) As String
        Dim idx As Integer
        If Not ibytes Is Nothing Then
            For i = 0 To 255
                If ibytes(i) = 0 Then
                    idx = i
                    Exit For
                End If
            Next
            Return UTF8.GetString(ibytes, 0, idx)
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Encodes the folder name; index picks the tree item to add under.
    ''' </summary>
    Public Function AutoAddFolderToTreeItemW(name As String, ByVal index As Integer) As Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(name)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddFolderToTreeItem(b(0), index)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Encodes fullPath; siteNum, the DMX ids and treeItemId pass unchanged.
    ''' </summary>
    Public Function AutoAddContentToTreeItemW(ByVal fullPath As String, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, _
                                              ByVal dmxId As Integer, ByVal treeItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(fullPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentToTreeItem(b(0), siteNum, dmxFolderId, dmxId, treeItemId)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes fullPath and passes the tree index unchanged.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeToTreeItemW(ByVal fullPath As String, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(fullPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFromLocalNodeToTreeItem(b(0), index)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the folder path and passes the tree index unchanged.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeToTreeItemW(ByVal folder As String, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(folder)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFolderFromLocalNodeToTreeItem(b(0), index)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Single-buffer wrapper; the ItemIndex and DmxId forms need no wrapper because they take only
    ''' integers.
    ''' </summary>
    Public Function AutoReloadAndSpreadResourceByPathW(pProjectPath As String) _
    As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoReloadAndSpreadResourceByPath(b(0))
            Return s
        End If

    End Function
    ''' <summary>
    ''' PBA_GetProjectTree compares TreeItemType.type with these values. A type outside 1 to 4
    ''' matches no branch and adds nothing to PBA_ProjectItemCollection.
    ''' </summary>
    Public Enum TreeItemTypes
        Undefined = 0
        Folder = 1
        Media = 2
        Mesh = 3
        TextAsset = 4
    End Enum

    ''' <summary>
    ''' Encodes Key as zero-terminated UTF-8 for AutoAddEncryptionKey.
    ''' </summary>
    Public Function AutoAddEncryptionKeyW(ByVal Key As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(Key)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddEncryptionKey(b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes Policy as zero-terminated UTF-8 for AutoAddEncryptionPolicy.
    ''' </summary>
    Public Function AutoAddEncryptionPolicyW(ByVal Policy As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(Policy)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddEncryptionPolicy(b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the project path; SiteID passes by value.
    ''' </summary>
    Public Function AutoRemoveAssetOnSiteW(ByVal pProjectPath As String, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoRemoveAssetOnSite(b(0), SiteID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the project path and the local path separately; SiteID sits between them in the
    ''' native argument order.
    ''' </summary>
    Public Function AutoAttachAssetOnSiteW(ByVal pProjectPath As String, ByVal SiteID As Integer, ByVal pLocalPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pLocalPath)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoAttachAssetOnSite(b(0), SiteID, c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Only the local path is encoded; the asset is chosen by DMX folder and id.
    ''' </summary>
    Public Function AutoAttachAssetOnSiteByIdW(ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal SiteID As Integer, ByVal pLocalPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pLocalPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAttachAssetOnSiteById(dmxFolderId, dmxId, SiteID, b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Only the local path is encoded; the asset is chosen by tree index.
    ''' </summary>
    Public Function AutoAttachAssetOnSiteByTreeItemW(ByVal treeItemIndex As Integer, ByVal SiteID As Integer, ByVal pLocalPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pLocalPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAttachAssetOnSiteByTreeItem(treeItemIndex, SiteID, b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the path and passes width, height and data ByRef, so the native call's outputs reach
    ''' the caller. data is typed Object, so the Object overload of AutoGetThumbnailByPath is
    ''' chosen.
    ''' </summary>
    Public Function AutoGetThumbnailByPathW(ByVal path As String, ByRef width As Integer, _
                                            ByRef height As Integer, ByRef data As Object) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(path)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoGetThumbnailByPath(b(0), width, height, data)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Encodes the playlist folder path; setDmxIds and the new DMX ids pass unchanged.
    ''' </summary>
    Public Function AutoCreatePlaylistByPathW(pPlaylistFolderPath As String, setDmxIds As Boolean, newDmxFolderId As Integer, newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistFolderPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoCreatePlaylistByPath(b(0), setDmxIds, newDmxFolderId, newDmxId)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Only the playlist folder path becomes UTF-8 bytes. pResourceFolderPath goes to the
    ''' declaration's ByVal String parameter, which uses Declare's ANSI marshalling.
    ''' </summary>
    Public Function AutoCreatePlaylistFromFolderByPathW(pPlaylistFolderPath As String, pResourceFolderPath As String, setDmxIds As Boolean, newDmxFolderId As Integer, newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistFolderPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoCreatePlaylistFromFolderByPath(b(0), pResourceFolderPath, setDmxIds, newDmxFolderId, newDmxId)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the playlist path and the resource path separately for the append call.
    ''' </summary>
    Public Function AutoPushBackPlaylistEntryByPathW(pPlaylistPath As String, pResourcePath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pResourcePath)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoPushBackPlaylistEntryByPath(b(0), c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Same as the push-back wrapper, but passes an entry index after the two buffers.
    ''' </summary>
    Public Function AutoInsertPlaylistEntryByPathW(pPlaylistPath As String, pResourcePath As String, index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pResourcePath)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoInsertPlaylistEntryByPath(b(0), c(0), index)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the playlist path; index names the entry to remove.
    ''' </summary>
    Public Function AutoRemovePlaylistEntryByPathW(pPlaylistPath As String, index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoRemovePlaylistEntryByPath(b(0), index)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Returns the native Integer size. If the guard ever failed, the function would return 0 by
    ''' falling off its end.
    ''' </summary>
    Public Function AutoGetPlaylistSizeByPathW(pPlaylistPath As String) As Integer
        Dim b As Byte() = {}, s As Integer
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoGetPlaylistSizeByPath(b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the playlist path; index and newIndex give the entry's old and new position.
    ''' </summary>
    Public Function AutoSetPlayListEntryIndexByPathW(pPlaylistPath As String, index As Integer, newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryIndexByPath(b(0), index, newIndex)
            Return s
        End If
    End Function
    ''' <summary>
    ''' The duration and the other three time setters share one shape: playlist path buffer, entry
    ''' index, then four time integers.
    ''' </summary>
    Public Function AutoSetPlayListEntryDurationByPathW(pPlaylistPath As String, index As Integer, hours As Integer, minutes As Integer, seconds As Integer, frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryDurationByPath(b(0), index, hours, minutes, seconds, frames)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Fade-out time wrapper with the same argument layout as the duration wrapper.
    ''' </summary>
    Public Function AutoSetPlayListEntryFadeOutTimeByPathW(pPlaylistPath As String, index As Integer, hours As Integer, minutes As Integer, seconds As Integer, frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryFadeOutTimeByPath(b(0), index, hours, minutes, seconds, frames)
            Return s
        End If
    End Function
    ''' <summary>
    ''' In-point wrapper with the same argument layout as the duration wrapper.
    ''' </summary>
    Public Function AutoSetPlayListEntryInPointByPathW(pPlaylistPath As String, index As Integer, hours As Integer, minutes As Integer, seconds As Integer, frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryInPointByPath(b(0), index, hours, minutes, seconds, frames)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Out-point wrapper with the same argument layout as the duration wrapper.
    ''' </summary>
    Public Function AutoSetPlayListEntryOutPointByPathW(pPlaylistPath As String, index As Integer, hours As Integer, minutes As Integer, seconds As Integer, frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryOutPointByPath(b(0), index, hours, minutes, seconds, frames)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Encodes the playlist path; fadeFxId passes unchanged, with no entry index.
    ''' </summary>
    Public Function AutoSetPlayListEntryTransitionByPathW(pPlaylistPath As String, fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryTransitionByPath(b(0), fadeFxId)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Only the note is text here; the playlist is chosen by DMX folder and id and the entry by
    ''' index.
    ''' </summary>
    Public Function AutoSetPlayListEntryNoteByDmxIdW(playlistDmxFolderId As Integer, playlistDmxId As Integer, index As Integer, pNote As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pNote)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryNoteByDmxId(playlistDmxFolderId, playlistDmxId, index, b(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes both the playlist path and the note, each with its own terminator.
    ''' </summary>
    Public Function AutoSetPlayListEntryNoteByPathW(pPlaylistPath As String, index As Integer, pNote As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pNote)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoSetPlayListEntryNoteByPath(b(0), index, c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the note; the playlist is chosen by tree item id.
    ''' </summary>
    Public Function AutoSetPlayListEntryNoteByItemIdW(playlistItemId As Integer, index As Integer, pNote As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pNote)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetPlayListEntryNoteByItemId(playlistItemId, index, b(0))
            Return s
        End If
    End Function

    ''' <summary>
    ''' Encodes the file name and the encoding preset; the duration passes as four integers.
    ''' </summary>
    Public Function AutoRecordLiveInputByIdW(ByVal folderID As Integer, ByVal fileID As Integer, ByVal pFilename As String, _
        ByVal pEncodingPreset As String, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, _
        ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pFilename)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoRecordLiveInputById(folderID, fileID, b(0), c(0), durationHour, durationMin, durationSec, durationFrames)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Start-only form of the id-addressed recording. There is no duration, and
    ''' AutoRecordLiveInputStop ends the recording.
    ''' </summary>
    Public Function AutoRecordLiveInputByIdStartW(ByVal folderID As Integer, ByVal fileID As Integer, ByVal pFilename As String, _
        ByVal pEncodingPreset As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pFilename)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoRecordLiveInputByIdStart(folderID, fileID, b(0), c(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Three buffers (live input name, file name, preset), all of which must be non-Nothing before
    ''' GetBytes runs.
    ''' </summary>
    Public Function AutoRecordLiveInputByNameW(ByVal pLiveInput As String, ByVal pFilename As String, _
        ByVal pEncodingPreset As String, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, _
        ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, d As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pLiveInput)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pFilename)
        ReDim Preserve c(c.Length)
        d = UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve d(d.Length)
        If b.Length > 0 And c.Length > 0 And d.Length > 0 Then
            s = AutoRecordLiveInputByName(b(0), c(0), d(0), durationHour, durationMin, durationSec, durationFrames)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Start-only form of the name-addressed recording, with the same three buffers.
    ''' </summary>
    Public Function AutoRecordLiveInputByNameStartW(ByVal pLiveInput As String, ByVal pFilename As String, _
        ByVal pEncodingPreset As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, d As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pLiveInput)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pFilename)
        ReDim Preserve c(c.Length)
        d = UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve d(d.Length)
        If b.Length > 0 And c.Length > 0 And d.Length > 0 Then
            s = AutoRecordLiveInputByNameStart(b(0), c(0), d(0))
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the file name and preset. The eight time integers give the start and end of the
    ''' range in sequence seqNum.
    ''' </summary>
    Public Function AutoExportVideoW(ByVal pFilename As String, ByVal pEncodingPreset As String, ByVal seqNum As Integer,
                                           ByVal startHour As Integer, ByVal startMinute As Integer, ByVal startSec As Integer,
                                           ByVal startFrame As Integer, ByVal endHour As Integer, ByVal endMinute As Integer,
                                           ByVal endSecond As Integer, ByVal endFrame As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pFilename)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve c(c.Length)
        If b.Length > 0 And c.Length > 0 Then
            s = AutoExportVideo(b(0), c(0), seqNum, startHour, startMinute, startSec, startFrame, endHour, endMinute, endSecond, endFrame)
            Return s
        End If

    End Function

    ''' <summary>
    ''' Encodes FullPath; FolderID and FileID pass unchanged.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeWithIdW(ByVal FullPath As String, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(FullPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFromLocalNodeWithId(b(0), FolderID, FileID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the path and the folder name; the guard tests only the path buffer before passing
    ''' both.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeToFolderWithIdW(ByVal Fullpath As String, ByVal Foldername As String, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(Fullpath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(Foldername)
        ReDim Preserve c(c.Length)
        If b.Length > 0 Then
            s = AutoAddContentFromLocalNodeToFolderWithId(b(0), c(0), FolderID, FileID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' The declaration takes fullPath as a ByVal String, so the text reaches the native side
    ''' through Declare's ANSI marshalling. index, FolderID and FileID pass unchanged.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeToTreeItemWithIdW(ByVal fullPath As String, ByVal index As Integer, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(fullPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFromLocalNodeToTreeItemWithId(fullPath, index, FolderID, FileID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the folder path; the ids pass unchanged.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeWithIdW(ByVal FolderPath As String, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(FolderPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFolderFromLocalNodeWithId(b(0), FolderID, FileID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the folder path and the target folder name, passing both after the path-only guard.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeToFolderWithIdW(ByVal FolderPath As String, ByVal Foldername As String, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, c As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(FolderPath)
        ReDim Preserve b(b.Length)
        c = UTF8.GetBytes(Foldername)
        ReDim Preserve c(c.Length)
        If b.Length > 0 Then
            s = AutoAddContentFolderFromLocalNodeToFolderWithId(b(0), c(0), FolderID, FileID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Like the file variant above, FolderPath goes to a ByVal String parameter with ANSI
    ''' marshalling; index and the ids pass unchanged.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeToTreeItemWithIdW(ByVal FolderPath As String, ByVal index As Integer, ByVal FolderID As Integer, ByVal FileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(FolderPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoAddContentFolderFromLocalNodeToTreeItemWithId(FolderPath, index, FolderID, FileID)
            Return s
        End If
    End Function
    ''' <summary>
    ''' Encodes the project path; folderID and fileID pass unchanged.
    ''' </summary>
    Public Function AutoSetContentIdW(ByVal pProjectPath As String, ByVal folderID As Integer, ByVal fileID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim b As Byte() = {}, s As Boolean
        b = UTF8.GetBytes(pProjectPath)
        ReDim Preserve b(b.Length)
        If b.Length > 0 Then
            s = AutoSetContentId(b(0), folderID, fileID)
            Return s
        End If
    End Function

    ''' <summary>
    ''' Three 4-byte integers laid out in order, 12 bytes in all, filled by AutoGetSelectedLayer.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure LayerType
        Dim VersionNum As Integer
        Dim siteNum As Integer
        Dim deviceNum As Integer
    End Structure

    ''' <summary>
    ''' Sequential layout, so field order sets the native offsets: 1024 bytes of projectPath, 256 of
    ''' idPath, then a 4-byte type, 1284 bytes in all. Reordering or resizing a field shifts every
    ''' later field.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure TreeItemType
        ''' <summary>
        ''' SizeConst fixes the inline length at 1024 bytes; PBA_GetProjectTree decodes it with
        ''' GetStringFrom1024Bytes.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Public projectPath As Byte()
        ''' <summary>
        ''' 256 bytes inline, decoded with GetStringFrom256Bytes.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=256)> _
        Public idPath As Byte()
        ''' <summary>
        ''' The enum is Integer-based and marshals as a 4-byte value after the two arrays.
        ''' </summary>
        Dim type As TreeItemTypes
    End Structure
    ''' <summary>
    ''' Eight Booleans without MarshalAs each marshal as a 4-byte BOOL, 32 bytes in all. Changing
    ''' them to one-byte marshalling would shrink the structure and move every field after it in
    ''' MediaType1 and MediaType.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure MediaOptionsType
        Dim anisotropicFiltering As Boolean
        Dim ignoreThumbnail As Boolean
        Dim alphaChannel As Boolean
        Dim fluidFrame As Boolean
        Dim optimizeMpegColorspace As Boolean
        Dim underscan As Boolean
        Dim optimizeLooping As Boolean
        Dim muteSound As Boolean
    End Structure
    ''' <summary>
    ''' Five 4-byte integers, 20 bytes. PBA_GetProjectTree reads Hours, Minutes, Seconds and Frames
    ''' from MediaType1.Length and treats all four at zero as no length.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure TimeType
        Dim VersionNum As Integer
        Dim Hours As Integer
        Dim Minutes As Integer
        Dim Seconds As Integer
        Dim Frames As Integer
    End Structure
    ''' <summary>
    ''' dmxId comes before dmxFolderId here, the reverse of MediaType, so copying fields between the
    ''' two by position would swap them. With every array a multiple of 4 bytes and every other
    ''' field 4 bytes, there is no padding: 8 + 2048 + 12 + 20 + 32 gives 2120 bytes.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure MediaType1
        Dim dmxId As Integer
        Dim dmxFolderId As Integer
        ''' <summary>
        ''' path and projectPath are both 1024 bytes inline. PBA_GetProjectTree decodes projectPath
        ''' for display and for PBProjectItem.ProjectPath.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Public path As Byte()
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Public projectPath As Byte()
        Dim width As Integer
        Dim height As Integer
        Dim fps As Integer
        Dim Length As TimeType
        Dim options As MediaOptionsType
    End Structure
    ''' <summary>
    ''' Two 4-byte ids followed by a 1024-byte path, 1032 bytes, filled by AutoGetParamMedia,
    ''' AutoGetParamObject and AutoAddMediaIncrementID.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure ParamMediaType
        Dim folderId As Integer
        Dim fileId As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Public path As Byte()
    End Structure
    ''' <summary>
    ''' Smaller record used by AutoGetMediaInfo: a 64-byte name and a 128-byte path, 268 bytes in
    ''' all. The 1024- and 256-byte decoders index past these lengths, so they return text here only
    ''' if a zero byte occurs within the field.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure MediaType
        Dim VersionNum As Integer
        Dim dmxId As Integer
        Dim dmxFolderId As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=64)> _
        Public name As Byte()
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128)> _
        Public path As Byte()
        Dim width As Integer
        Dim height As Integer
        Dim fps As Integer
        Dim Length As TimeType
        Dim options As MediaOptionsType
    End Structure

End Module
#Enable Warning BC40005
#Enable Warning BC40005
