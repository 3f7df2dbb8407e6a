Imports System.Globalization.CultureInfo
Imports System.Threading.Thread
Imports System.Text
Imports System.Runtime.InteropServices
''' <summary>
''' Members of a Module are implicitly Shared, so PBA_ProjectItemCollection and the other fields
''' exist once for the whole program, and every declaration and wrapper here can be called without a
''' qualifier. PBA_GetProjectTree clears and refills that shared collection in place, so code that
''' reads it during a refresh sees only part of the items.
''' </summary>
Module PB_Automation

    ''' <summary>
    ''' Time split into hours, minutes, seconds and frames, filled ByRef by calls such as
    ''' AutoGetSequenceTime. A VB Structure is laid out sequentially by default, so this field order
    ''' is the order the DLL reads and writes.
    ''' </summary>
    Public Structure TimeType
        ''' <summary>
        ''' VersionNum fills the first 4 bytes, which puts Hours at offset 4, Minutes at 8, Seconds
        ''' at 12 and Frames at 16, for a 20-byte record. MediaType and MediaType1 embed this whole
        ''' record, VersionNum included, as their Length field.
        ''' </summary>
        Dim VersionNum As Integer
        Dim Hours As Integer
        Dim Minutes As Integer
        Dim Seconds As Integer
        ''' <summary>
        ''' Frames is a separate Integer count, not a fraction of Seconds. PBA_GetProjectTree drops
        ''' it when formatting a length. Setters such as AutoMoveSequenceToTime take the same four
        ''' parts as separate arguments in the same order.
        ''' </summary>
        Dim Frames As Integer
    End Structure

    ''' <summary>
    ''' Stored as Integer with Undefined = 0, Folder = 1, Media = 2 and Mesh = 3. TreeItemType.type
    ''' is read from the DLL with these values, so the members must keep this order.
    ''' </summary>
    Public Enum TreeItemTypes
        ''' <summary>
        ''' Undefined is 0, which is also what the type field of a New TreeItemType holds before any
        ''' DLL call writes to it.
        ''' </summary>
        Undefined
        Folder
        Media
        ''' <summary>
        ''' A raw value above 3 matches no member but still fits in the Integer field.
        ''' PBA_GetProjectTree then takes none of its three branches, exactly as for Undefined.
        ''' </summary>
        Mesh
    End Enum

    ''' <summary>
    ''' Embedded by value in MediaType and MediaType1. Each Boolean field marshals as a 4-byte value
    ''' by default, so adding, removing or reordering fields shifts every later field in the
    ''' enclosing structure.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure MediaOptionsType
        ''' <summary>
        ''' Eight fields of 4 bytes each make this structure 32 bytes inside MediaType and
        ''' MediaType1, placed right after their Length field.
        ''' </summary>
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
    ''' Fixed-size record: name and path are inline byte buffers of exactly 64 and 128 bytes,
    ''' followed inline by Length and options. Changing a SizeConst or the field order changes the
    ''' offsets the DLL writes to.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure MediaType
        ''' <summary>
        ''' The total size follows from the fields: three Integers (12 bytes), name and path (192),
        ''' width, height and fps (12), Length (20) and options (32) make 268 bytes. Every field
        ''' size is a multiple of 4, so sequential layout adds no padding.
        ''' </summary>
        Dim VersionNum As Integer
        Dim dmxId As Integer
        Dim dmxFolderId As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=64)> _
        Dim name() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128)> _
        Dim path() As Byte
        Dim width As Integer
        Dim height As Integer
        ''' <summary>
        ''' fps is a plain Integer, so a fractional frame rate cannot be held in this field.
        ''' </summary>
        Dim fps As Integer
        ''' <summary>
        ''' Length is embedded by value, not referenced, so its 20 bytes follow fps directly in the
        ''' record the DLL fills.
        ''' </summary>
        Dim Length As TimeType
        Dim options As MediaOptionsType
    End Structure

    ''' <summary>
    ''' Variant of MediaType with 1024-byte path buffers and no name field, filled by
    ''' AutoGetMediaInfo1 and AutoGetMediaInfoFromTreeItem. projectPath is read back with
    ''' GetStringFrom1024Bytes, which depends on this 1024 size.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure MediaType1
        ''' <summary>
        ''' MediaType1 begins with dmxId and has no VersionNum, so even the fields it shares with
        ''' MediaType sit at different offsets. dmxId is at offset 0 here and at offset 4 in
        ''' MediaType, and the two records cannot be used in each other's place.
        ''' </summary>
        Dim dmxId As Integer
        Dim dmxFolderId As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Dim path() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Dim projectPath() As Byte
        Dim width As Integer
        Dim height As Integer
        ''' <summary>
        ''' PBA_GetProjectTree reads only dmxFolderId, dmxId, projectPath and the Length parts from
        ''' this record. The DLL fills width, height, fps and options as well.
        ''' </summary>
        Dim fps As Integer
        Dim Length As TimeType
        Dim options As MediaOptionsType
    End Structure

    ''' <summary>
    ''' Filled by AutoGetTreeItemInfo. The loop bounds in GetStringFrom1024Bytes and
    ''' GetStringFrom256Bytes match these SizeConst values. The enum field marshals as a 4-byte
    ''' Integer.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure TreeItemType
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Dim projectPath() As Byte
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=256)> _
        Dim idPath() As Byte
        ''' <summary>
        ''' PBA_GetProjectTree branches on this value alone. projectPath is decoded from this record
        ''' only for Folder and Mesh items, while idPath is decoded for all three handled types.
        ''' </summary>
        Dim type As TreeItemTypes
    End Structure

    ''' <summary>
    ''' Filled by AutoGetParamMedia, AutoGetParamObject and AutoAddMediaIncrementID. path is a
    ''' 1024-byte inline buffer.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure ParamMediaType
        ''' <summary>
        ''' The record is 1032 bytes: two Integers, then the path buffer, whose size equals the 1024
        ''' bytes that GetStringFrom1024Bytes scans.
        ''' </summary>
        Dim folderId As Integer
        Dim fileId As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1024)> _
        Dim path() As Byte
    End Structure

    ''' <summary>
    ''' Filled by AutoGetSelectedLayer. siteNum and deviceNum form the same pair that the per-layer
    ''' calls take.
    ''' </summary>
    Public Structure LayerType
        ''' <summary>
        ''' Like TimeType, the record begins with VersionNum, making it 12 bytes with siteNum at
        ''' offset 4 and deviceNum at offset 8.
        ''' </summary>
        Dim VersionNum As Integer
        Dim siteNum As Integer
        Dim deviceNum As Integer
    End Structure

    ''' <summary>
    ''' Declared as a field rather than a Const, so any code can overwrite it at run time. No member
    ''' of this module reads it.
    ''' </summary>
    Public PB_Bypass_Domain As Integer = 11259375
    ''' <summary>
    ''' Starts False. No member of this module assigns or reads it.
    ''' </summary>
    Public PBAisInitialized As Boolean = False
    ''' <summary>
    ''' Starts True. No member of this module assigns or reads it.
    ''' </summary>
    Public PBAModeTCP As Boolean = True
    ''' <summary>
    ''' Cache of tree items keyed by the tree index as a string, rebuilt by PBA_GetProjectTree. Only
    ''' Folder, Media and Mesh items are added, so the keys skip the indexes of any other items.
    ''' Positional access on this VB Collection is 1-based and does not equal the tree index.
    ''' </summary>
    Public PBA_ProjectItemCollection As New Collection

    ''' <summary>
    ''' Reads every tree item from the server into Pathlist and PathIDList and refills
    ''' PBA_ProjectItemCollection. Both arrays are resized to the item count, so position i matches
    ''' tree index i. Entries for items that are not Folder, Media or Mesh stay Nothing.
    ''' DefaultStillImageTime becomes the length of media that report a zero length.
    ''' </summary>
    Public Sub PBA_GetProjectTree(ByVal DefaultStillImageTime As TimeSpan, ByRef Pathlist() As String, ByRef PathIDList() As String)

        'Clear our cached project items
        PBA_ProjectItemCollection.Clear()

        ' The cache was cleared above, so each key i.ToString is added at most once.
        ' Collection.Add throws on a key that already exists, which is why the clear must come
        ' before this loop.
        Dim num_treeitems As Integer = AutoGetNumTreeItemsInProject()
        ' With zero items the upper bound is -1, giving empty arrays and a loop that never runs.
        ReDim Pathlist(num_treeitems - 1)
        ' ReDim without Preserve replaces whatever arrays the caller passed in. Because both
        ' parameters are ByRef, the caller receives the new arrays: five tree items give both
        ' arrays an upper bound of 4 and a length of 5.
        ReDim PathIDList(num_treeitems - 1)

        ' Indexes run from 0, so tree index i lands in array slot i and under collection key
        ' i.ToString. Media items cost two DLL calls each and every other item one, plus the
        ' single count call before the loop.
        For i As Integer = 0 To num_treeitems - 1
            ' Declared inside the loop, so each pass starts from a new value whose arrays are
            ' Nothing and whose type is Undefined. Nothing read for one item can carry over into
            ' the next.
            Dim treeItemInfo As New TreeItemType()
            ' The return value is not checked. An item whose type comes back as Undefined matches
            ' none of the branches below and keeps Nothing in both lists.
            AutoGetTreeItemInfo(i, treeItemInfo)

            ' The three type tests are separate If blocks rather than ElseIf, but type holds one
            ' value, so at most one of them runs for a given item.
            If treeItemInfo.type = TreeItemTypes.Folder Then

                ' Folder entries in Pathlist hold the bare project path, unlike Media entries,
                ' which gain a bracketed id suffix.
                Pathlist(i) = GetStringFrom1024Bytes(treeItemInfo.projectPath)
                ' idPath is decoded with the 256-byte helper to match its SizeConst. The 1024-byte
                ' helper would index past the array's end whenever no zero byte falls within its
                ' 256 elements.
                PathIDList(i) = GetStringFrom256Bytes(treeItemInfo.idPath)

                'Cache the item, so we can read additional information when it is dropped on a player
                Dim ProjectItem As New PBProjectItem()
                ' ID keeps the tree index, the same number used as the collection key. A cached
                ' item can therefore be matched back to its Pathlist and PathIDList slots.
                ProjectItem.ID = i
                ProjectItem.ProjectPath = GetStringFrom1024Bytes(treeItemInfo.projectPath)
                ' Key example: with items 0 Folder, 1 Undefined and 2 Media, the collection holds
                ' keys "0" and "2" with a Count of 2. PBA_ProjectItemCollection("2") finds the
                ' media item by key, while PBA_ProjectItemCollection(2) returns it only because it
                ' happens to be second.
                PBA_ProjectItemCollection.Add(ProjectItem, i.ToString)

            End If

            ' Only this branch makes a second DLL call per item, so the time a refresh takes grows
            ' with the number of media items.
            If treeItemInfo.type = TreeItemTypes.Media Then

                ' A new MediaType1 for each item keeps one item's ids and length from remaining in
                ' the next item's record.
                Dim minfo As New MediaType1
                ' Media items need this second call because TreeItemType carries no DMX ids or
                ' length. Its return value is not checked either.
                AutoGetMediaInfoFromTreeItem(i, minfo)

                ' The [-] suffix needs both ids to be -1. If only one is -1 the numeric form is
                ' used; for example, folder -1 and id 4 gives [-1,4].
                If minfo.dmxFolderId = -1 And minfo.dmxId = -1 Then
                    'This needs to be marked red
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[-]"
                Else
                    ' Example: folder 2 with id 7 appends [2,7] to the project path. Pathlist
                    ' entries for media are therefore not plain paths; ProjectItem.ProjectPath
                    ' below keeps the bare path.
                    Pathlist(i) = GetStringFrom1024Bytes(minfo.projectPath) + "[" + CType(minfo.dmxFolderId, String) + "," + CType(minfo.dmxId, String) + "]"
                End If

                ' MediaType1 has no idPath, so the id path still comes from the tree item read
                ' earlier, while the project path comes from the media record.
                PathIDList(i) = GetStringFrom256Bytes(treeItemInfo.idPath)

                'Cache the item, so we can read additional information when it is dropped on a player
                Dim ProjectItem As New PBProjectItem()
                ' ID is set the same way as in the Folder branch, so keys and IDs equal tree
                ' indexes in all three branches.
                ProjectItem.ID = i
                ' The cached path is stored without the bracketed suffix, so
                ' ProjectItem.ProjectPath and Pathlist(i) differ for every media item.
                ProjectItem.ProjectPath = GetStringFrom1024Bytes(minfo.projectPath)

                ' A length of all zeros is treated as a still image and gets DefaultStillImageTime
                ' instead.
                If minfo.Length.Hours = 0 And minfo.Length.Minutes = 0 And minfo.Length.Seconds = 0 And minfo.Length.Frames = 0 Then
                    ' The format is H:M:S without zero padding, so a 10-second default gives
                    ' 0:0:10. TimeSpan.Hours is only the hours component, so whole days in the
                    ' default are dropped.
                    ProjectItem.Length = DefaultStillImageTime.Hours & ":" & DefaultStillImageTime.Minutes & ":" & DefaultStillImageTime.Seconds
                Else
                    ' Frames are dropped: 1 h 2 min 3 s 12 frames gives 1:2:3.
                    ProjectItem.Length = minfo.Length.Hours & ":" & minfo.Length.Minutes & ":" & minfo.Length.Seconds
                End If


                ' Both Length branches run before this Add, so every cached media item carries a
                ' formatted length. Folder and mesh items in this loop never get one.
                PBA_ProjectItemCollection.Add(ProjectItem, i.ToString)

            End If

            ' Meshes are handled like folders: the path comes straight from the tree item, and no
            ' Length is set on the cached item.
            If treeItemInfo.type = TreeItemTypes.Mesh Then
                ' Like the Folder branch, the path comes from the tree item's own projectPath,
                ' with no suffix and no second DLL call.
                Pathlist(i) = GetStringFrom1024Bytes(treeItemInfo.projectPath)

                ' idPath comes from the tree item, as it does in the other two branches.
                PathIDList(i) = GetStringFrom256Bytes(treeItemInfo.idPath)

                'Cache the item, so we can read additional information when it is dropped on a player
                Dim ProjectItem As New PBProjectItem()
                ' The same ID and key rule as the Folder and Media branches applies here.
                ProjectItem.ID = i
                ProjectItem.ProjectPath = GetStringFrom1024Bytes(treeItemInfo.projectPath)
                ' Because the collection is cleared at the top, this Add cannot collide with a key
                ' left over from an earlier refresh.
                PBA_ProjectItemCollection.Add(ProjectItem, i.ToString)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Decodes a zero-terminated UTF-8 buffer of up to 1024 bytes, and bytes after the first zero
    ''' are ignored. If none of the 1024 bytes is zero, length stays 0 and the result is empty
    ''' rather than the whole buffer. Nothing gives an empty string. An array shorter than 1024
    ''' bytes works only if it holds a zero within its bounds; otherwise the index goes past its end
    ''' and throws.
    ''' </summary>
    Public Function GetStringFrom1024Bytes(ByVal ibytes() As Byte) As String
        ' length starts at 0. That is why a buffer whose first byte is zero and a buffer with no
        ' zero at all both decode to an empty string.
        Dim length As Integer
        If ibytes IsNot Nothing Then
            ' The bound is fixed at 1023 and ignores ibytes.Length, which is what makes arrays of
            ' other sizes behave as the summary describes.
            For i As Integer = 0 To 1023
                ' Example: for the bytes 80, 66, 0, 88 the loop stops at index 2, so length is 2
                ' and only the first two bytes are decoded. The 88 after the zero is never looked
                ' at.
                If ibytes(i) = 0 Then
                    ' length equals the number of bytes before the terminator, which is also the
                    ' count handed to GetString.
                    length = i
                    Exit For
                End If
            Next
            ' Invalid UTF-8 sequences decode to U+FFFD replacement characters rather than
            ' throwing.
            Return System.Text.Encoding.UTF8.GetString(ibytes, 0, length)
        End If
        ' Reached only when ibytes is Nothing, since every non-Nothing array returns from inside
        ' the If.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Same rules as GetStringFrom1024Bytes with a 256-byte limit, matching the size of
    ''' TreeItemType.idPath.
    ''' </summary>
    Public Function GetStringFrom256Bytes(ByVal ibytes() As Byte) As String
        ' As in GetStringFrom1024Bytes, length defaults to 0, so no terminator within 256 bytes
        ' gives an empty result.
        Dim length As Integer
        If ibytes IsNot Nothing Then
            ' The bound is fixed at 255. A longer buffer whose first zero lies beyond index 255
            ' decodes to an empty string, not to its first 256 bytes.
            For i As Integer = 0 To 255
                If ibytes(i) = 0 Then
                    length = i
                    Exit For
                End If
            Next
            ' A multi-byte UTF-8 character uses several of the 256 bytes, so fewer than 256
            ' characters fit when the text is not plain ASCII.
            Return System.Text.Encoding.UTF8.GetString(ibytes, 0, length)
        End If
        ' Nothing gives String.Empty here too, the same as in GetStringFrom1024Bytes.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Declare Ansi converts String arguments to the system ANSI code page with a zero terminator.
    ''' Here that is used for IP strings and parameter names. Text that can hold other characters
    ''' goes through the ...W wrappers, which pass UTF-8 bytes instead.
    ''' </summary>
    Public Declare Ansi Sub AutoInitialize Lib "PandorasAutomation.dll" (ByVal ipString As String, ByVal domainNumber As Integer)
    ''' <summary>
    ''' Also a Sub, with no result to check.
    ''' </summary>
    Public Declare Ansi Sub AutoUnInitialize Lib "PandorasAutomation.dll" ()
    ''' <summary>
    ''' The Boolean result has no MarshalAs, so it is read as a 4-byte value, unlike the later
    ''' declarations that specify I1.
    ''' </summary>
    Public Declare Ansi Function AutoSetParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByVal value As Integer) As Boolean

    ''' <summary>
    ''' Applies one parameter to several layers; each Point gives X as siteNum and Y as deviceNum.
    ''' Only the last call's result is returned, so an earlier failure is not reported. Nothing
    ''' returns False, and so does an empty array, because pbRet is never assigned.
    ''' </summary>
    Public Function AutoSetParamMultiSite(ByVal devices() As Point, ByVal paramName As String, ByVal value As Integer) As Boolean
        ' pbRet starts False and is overwritten on every pass, never combined, so it ends as the
        ' last call's result alone.
        Dim pbRet As Boolean
        If devices Is Nothing Then Return False
        ' The loop never exits early, so a failing device does not stop the rest. Example: if
        ' three devices return True, False, True, all three are attempted and the function returns
        ' True.
        For id As Integer = 0 To devices.Length - 1
            ' Point.X and Point.Y are Integers, so they match siteNum and deviceNum with no
            ' conversion.
            pbRet = AutoSetParam(devices(id).X, devices(id).Y, paramName, value)
        Next
        Return pbRet
    End Function

    ''' <summary>
    ''' AutoAssignMesh and AutoAssignMedia have identical signatures of four Integers. Calling the
    ''' wrong one compiles without a warning, because only the entry-point name differs.
    ''' </summary>
    Public Declare Ansi Function AutoAssignMesh Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Public Declare Ansi Function AutoAssignMedia Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean

    ''' <summary>
    ''' The Activate, Reset and ClearActive families each come in four scopes: all, one site, one
    ''' site and device, or one named parameter on a site and device.
    ''' </summary>
    Public Declare Ansi Function AutoActivateAll Lib "PandorasAutomation.dll" () As Boolean
    Public Declare Ansi Function AutoActivateSite Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean
    Public Declare Ansi Function AutoActivateDevice Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    ''' <summary>
    ''' ParamName is a plain String, so Declare Ansi converts it to the system code page before the
    ''' call.
    ''' </summary>
    Public Declare Ansi Function AutoActivateParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String) As Boolean
    Public Declare Ansi Function AutoResetAll Lib "PandorasAutomation.dll" () As Boolean
    Public Declare Ansi Function AutoResetSite Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean
    Public Declare Ansi Function AutoResetDevice Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    ''' <summary>
    ''' Same shape as AutoActivateParam, so choosing between the two depends only on the entry
    ''' point.
    ''' </summary>
    Public Declare Ansi Function AutoResetParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String) As Boolean

    ''' <summary>
    ''' Same scheme as AutoSetParamMultiSite: X is siteNum, Y is deviceNum, and the result is that
    ''' of the last device only.
    ''' </summary>
    Public Function AutoResetParamMultiSite(ByVal devices() As Point, ByVal ParamName As String) As Boolean
        ' pbRet accumulates as in AutoSetParamMultiSite: it holds only the last result and stays
        ' False for an empty array.
        Dim pbRet As Boolean
        If devices Is Nothing Then Return False

        ' Devices are reset in array order, and each one is still reset after an earlier call
        ' returns False.
        For id As Integer = 0 To devices.Length - 1
            pbRet = AutoResetParam(devices(id).X, devices(id).Y, ParamName)
        Next
        Return pbRet
    End Function

    ''' <summary>
    ''' Same four scopes as the Activate and Reset families above.
    ''' </summary>
    Public Declare Ansi Function AutoClearAllActive Lib "PandorasAutomation.dll" () As Boolean
    Public Declare Ansi Function AutoClearActiveSite Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean
    Public Declare Ansi Function AutoClearActiveDevice Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Public Declare Ansi Function AutoClearActiveParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String) As Boolean
    ''' <summary>
    ''' Takes only a site number; no device argument applies.
    ''' </summary>
    Public Declare Ansi Function AutoToggleFullscreen Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean
    ''' <summary>
    ''' Same shape as AutoSetParam, with an Integer value and an ANSI parameter name, so only the
    ''' entry point tells the two apart.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamRelative Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Integer) As Boolean

    ''' <summary>
    ''' Pattern shared by the ...W wrappers: encode the string as UTF-8, then grow the array by one
    ''' so its last element is a zero terminator. For "abc" that gives the 4 bytes 97, 98, 99, 0.
    ''' Passing bytes(0) ByRef hands the DLL the address of the first byte, and the DLL reads the
    ''' whole buffer as a C string. A Nothing string throws ArgumentNullException in GetBytes before
    ''' anything is sent.
    ''' </summary>
    Public Function AutoAddContentW(ByVal FileName As String, ByVal siteNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
        ' UTF-8 encodes only U+0000 as a zero byte, so an ordinary string yields no zeros and the
        ' terminator added next is the only one. A string that itself contains Chr(0) is read only
        ' up to that character by a reader that stops at the first zero.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(FileName)
        ' Without this extra element there would be no terminator after the encoded text, and the
        ' DLL would read beyond it.
        ReDim Preserve bytes(bytes.Length)
        ' After the ReDim the array holds at least the terminator, so this test passes even for an
        ' empty string, which goes out as a single zero byte. The implicit False return is reached
        ' only if the test fails.
        If bytes.Length > 0 Then
            ' Byte is blittable, so passing bytes(0) ByRef gives the DLL that element's address
            ' for the duration of the call. The rest of the array follows it contiguously in
            ' memory.
            Return AutoAddContent(bytes(0), siteNum, folderId, fileId)
        End If
    End Function
    ''' <summary>
    ''' Private, so callers pass a String through AutoAddContentW. ByRef Byte is how the first
    ''' element of the UTF-8 buffer is passed by address.
    ''' </summary>
    Private Declare Ansi Function AutoAddContent Lib "PandorasAutomation.dll" (ByRef FileName As Byte, ByVal siteNum As Integer, ByVal folderId As Integer, ByVal fileId As Integer) As Boolean

    ''' <summary>
    ''' Media and mesh removal take the same folderId and fileId pair, and the two declarations
    ''' differ only in entry point.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveMediaById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Public Declare Ansi Function AutoRemoveMeshById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Public Declare Ansi Function AutoSpreadAll Lib "PandorasAutomation.dll" () As Boolean
    Public Declare Ansi Function AutoSpreadMediaById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer) As Boolean
    Public Declare Ansi Function AutoSpreadMeshById Lib "PandorasAutomation.dll" (ByVal FolderId As Integer, ByVal fileId As Integer) As Boolean
    Public Declare Ansi Function AutoRemoveInconsistent Lib "PandorasAutomation.dll" () As Boolean
    ''' <summary>
    ''' The time form below adds hours, minutes, seconds and frames in that order, matching TimeType
    ''' without its VersionNum.
    ''' </summary>
    Public Declare Ansi Function AutoStoreActive Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Boolean
    Public Declare Ansi Function AutoStoreActiveToTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As Boolean

    ''' <summary>
    ''' A ByVal Boolean in a Declare marshals as a 4-byte value by default, so frameBlended and the
    ''' flags of the following setters go out as 0 or 1 in a 32-bit slot.
    ''' </summary>
    Public Declare Ansi Function AutoSetMediaFrameBlendingById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal frameBlended As Boolean) As Boolean
    ''' <summary>
    ''' deinterlacer is an Integer, unlike the neighbouring setters that take an on/off Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoSetMediaDeinterlacingById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal deinterlacer As Integer) As Boolean
    Public Declare Ansi Function AutoSetMediaAnisotropicFilteringById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useFiltering As Boolean) As Boolean
    Public Declare Ansi Function AutoSetMediaUnderscanById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useUnderscan As Boolean) As Boolean
    Public Declare Ansi Function AutoSetMediaMpegColourSpaceById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useMpegColourSpace As Boolean) As Boolean
    Public Declare Ansi Function AutoSetMediaAlphaChannelById Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal useAlphaChannel As Boolean) As Boolean

    ''' <summary>
    ''' Text passes through Declare Ansi conversion, so characters outside the system code page do
    ''' not reach the DLL as typed. AutoSetTextWide takes a byte buffer instead.
    ''' </summary>
    Public Declare Ansi Function AutoSetText Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByVal Text As String) As Boolean
    ''' <summary>
    ''' transparency is passed as an Integer, the same type AutoGetSequenceTransparency returns.
    ''' </summary>
    Public Declare Ansi Function AutoSetSequenceTransparency Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal transparency As Integer) As Boolean
    Public Declare Ansi Function AutoSetSequenceTimeCodeMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal timeCodeMode As Integer) As Boolean
    ''' <summary>
    ''' The offset is four Integers in hours, minutes, seconds, frames order, the order every
    ''' time-taking call in this module uses.
    ''' </summary>
    Public Declare Ansi Function AutoSetSequenceTimeCodeOffset Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As Boolean
    Public Declare Ansi Function AutoSetSequenceTimeCodeStopAction Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal stopAction As Integer) As Boolean

    ''' <summary>
    ''' These take the dmxFolderId and dmxId pair, the same pair PBA_GetProjectTree appends to media
    ''' paths as [folder,id].
    ''' </summary>
    Public Declare Ansi Function AutoReloadMediaById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    Public Declare Ansi Function AutoReloadMeshById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    ''' <summary>
    ''' Text is ANSI-converted. AutoCreateTextInputWide is the byte-buffer form.
    ''' </summary>
    Public Declare Ansi Function AutoCreateTextInput Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal Text As String) As Boolean

    ''' <summary>
    ''' Path and Name go into separate buffers, each with its own zero terminator. Both must be
    ''' non-Nothing, or GetBytes throws.
    ''' </summary>
    Public Function AutoLoadProjectW(ByVal Path As String, ByVal Name As String, ByVal saveExisting As Boolean) As Boolean
        ' The two strings are encoded one after the other, so a Nothing Name throws only after
        ' Path has been encoded. In either case no DLL call is made.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Path)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_name() As Byte = System.Text.Encoding.UTF8.GetBytes(Name)
        ReDim Preserve bytes_name(bytes_name.Length)
        ' And evaluates both sides. That is harmless here, because after the ReDim statements both
        ' lengths are at least 1.
        If bytes.Length > 0 And bytes_name.Length > 0 Then
            ' Both buffers are passed by the address of their first element in one call, so the
            ' DLL receives two separately terminated strings.
            Return AutoLoadProject(bytes(0), bytes_name(0), saveExisting)
        End If
    End Function
    Private Declare Ansi Function AutoLoadProject Lib "PandorasAutomation.dll" (ByRef Path As Byte, ByRef Name As Byte, ByVal saveExisting As Boolean) As Boolean
    ''' <summary>
    ''' save is sent as a 4-byte Boolean, as ByVal Boolean arguments without MarshalAs are.
    ''' </summary>
    Public Declare Ansi Function AutoCloseProject Lib "PandorasAutomation.dll" (ByVal save As Boolean) As Boolean

    Public Declare Ansi Function AutoClearSelection Lib "PandorasAutomation.dll" () As Boolean
    ''' <summary>
    ''' acceptDmx is set per device here and per site in the next declaration. Both send it in the
    ''' 4-byte Boolean form.
    ''' </summary>
    Public Declare Ansi Function AutoSetDeviceAcceptDmxById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal acceptDmx As Boolean) As Boolean
    Public Declare Ansi Function AutoSetSiteAcceptDmxById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal acceptDmx As Boolean) As Boolean

    ''' <summary>
    ''' Five Integers, of which index, id1 and id2 are passed exactly as given, with no range check
    ''' on this side.
    ''' </summary>
    Public Declare Ansi Function AutoSetDeviceDmxAddressById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal index As Integer, ByVal id1 As Integer, ByVal id2 As Integer) As Boolean

    ''' <summary>
    ''' Nine positional Integers: site, device, sequence, the four time parts, then folder and file
    ''' ids. Swapping any two of them still compiles, so argument order is the only guard.
    ''' </summary>
    Public Declare Ansi Function AutoSetContentAtTime Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal seqNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer, ByVal FolderID As Integer, ByVal FileID As Integer) As Boolean

    ''' <summary>
    ''' ByRef Integer hands over the address of a single Integer. Passing the first element of an
    ''' Integer array passes the start of that array, with the later elements following
    ''' contiguously, the same technique the ...W wrappers use with bytes(0).
    ''' </summary>
    Public Declare Ansi Function AutoSetChannelEvents Lib "PandorasAutomation.dll" (ByVal ctEvents As Integer, ByRef pEvents As Integer) As Boolean

    ''' <summary>
    ''' The InSelection calls take no site or device arguments, unlike AutoSetParam and its
    ''' relatives.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamInSelection Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Integer) As Boolean
    Public Declare Ansi Function AutoAssignMeshToSelection Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    Public Declare Ansi Function AutoAssignMediaToSelection Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Boolean
    Public Declare Ansi Function AutoSetParamRelativeInSelection Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Integer) As Boolean
    ''' <summary>
    ''' paramKindId is an Integer that takes the place of the parameter name string.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamOfKindInSelection Lib "PandorasAutomation.dll" (ByVal paramKindId As Integer, ByVal value As Integer) As Boolean
    ''' <summary>
    ''' cueId selects one cue. AutoSetNextSequenceCuePlayMode below takes no cueId.
    ''' </summary>
    Public Declare Ansi Function AutoSetSequenceCuePlayMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal playMode As Integer) As Boolean
    Public Declare Ansi Function AutoSetNextSequenceCuePlayMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal playMode As Integer) As Boolean
    ''' <summary>
    ''' doIgnore is sent as a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoSetIgnoreNextSequenceCue Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal doIgnore As Boolean) As Boolean

    ''' <summary>
    ''' ById takes a site number, while ByIp takes the site's IP as an ANSI string. Both send
    ''' enterFullscreen as a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoChangeFullscreenStateById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal enterFullscreen As Boolean) As Boolean
    Public Declare Ansi Function AutoChangeFullscreenStateByIp Lib "PandorasAutomation.dll" (ByVal siteIP As String, ByVal enterFullscreen As Boolean) As Boolean
    Public Declare Ansi Function AutoSaveProject Lib "PandorasAutomation.dll" () As Boolean

    ''' <summary>
    ''' Single UTF-8 buffer, as in AutoAddContentW.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeW(ByVal FullPath As String) As Boolean
        ' Same encode-and-terminate steps as AutoAddContentW, with a single buffer and no other
        ' arguments.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(FullPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddContentFromLocalNode(bytes(0))
        End If
    End Function
    ''' <summary>
    ''' Private, so callers reach it only through AutoAddContentFromLocalNodeW.
    ''' AutoAddContentFromLocalNodeWithId further down is a separate export that takes a String.
    ''' </summary>
    Private Declare Ansi Function AutoAddContentFromLocalNode Lib "PandorasAutomation.dll" (ByRef FullPath As Byte) As Boolean

    ''' <summary>
    ''' The flag is sent as a 4-byte Boolean. The parameter's local name has no effect on the call.
    ''' </summary>
    Public Declare Ansi Function AutoSetTextCenterOnTexture Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal centerontexxture As Boolean) As Boolean
    ''' <summary>
    ''' width and height are passed as two separate Integers.
    ''' </summary>
    Public Declare Ansi Function AutoSetTextTextureSize Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal width As Integer, ByVal height As Integer) As Boolean

    ''' <summary>
    ''' Only the font name is converted to UTF-8. Size, style, alignment and the colour components
    ''' pass through unchanged as Integers.
    ''' </summary>
    Public Function AutoSetTextPropertiesW(ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal font As String, ByVal size As Integer, ByVal style As Integer, ByVal alignment As Integer, ByVal colorRed As Integer, ByVal colorGreen As Integer, ByVal colorBlue As Integer) As Boolean
        ' font must not be Nothing. An empty font name goes out as a single zero byte.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(font)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            ' The font buffer is the third of nine arguments. The other eight Integers are
            ' forwarded in the order they were received.
            Return AutoSetTextProperties(dmxFolderId, dmxId, bytes(0), size, style, alignment, colorRed, colorGreen, colorBlue)
        End If
    End Function
    ''' <summary>
    ''' Private, so this byte-buffer form is reached only through AutoSetTextPropertiesW.
    ''' </summary>
    Private Declare Ansi Function AutoSetTextProperties Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef font As Byte, ByVal size As Integer, ByVal style As Integer, ByVal alignment As Integer, ByVal colorRed As Integer, ByVal colorGreen As Integer, ByVal colorBlue As Integer) As Boolean
    ''' <summary>
    ''' Public, takes ByRef Byte and has no wrapper here, so the caller must pass the first element
    ''' of a buffer built the way the ...W wrappers build one: UTF-8 bytes followed by a zero.
    ''' </summary>
    Public Declare Ansi Function AutoSetTextWide Lib "PandorasAutomation.dll" (ByVal folderId As Integer, ByVal fileId As Integer, ByRef Text As Byte) As Boolean

    ''' <summary>
    ''' Same caller-built buffer rule as AutoSetTextWide.
    ''' </summary>
    Public Declare Ansi Function AutoCreateTextInputWide Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef Text As Byte) As Boolean

    ''' <summary>
    ''' Ip is converted to ANSI, like the IP string of AutoInitialize.
    ''' </summary>
    Public Declare Ansi Function AutoSetSiteIpById Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal Ip As String) As Boolean

    ''' <summary>
    ''' minfo is marshalled in and out by reference, and its byte buffers come back at their
    ''' SizeConst lengths.
    ''' </summary>
    Public Declare Ansi Function AutoGetMediaInfo Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef minfo As MediaType) As Boolean
    ''' <summary>
    ''' PBA_GetProjectTree fills MediaType1 through AutoGetMediaInfoFromTreeItem, not through this
    ''' index-based export.
    ''' </summary>
    Public Declare Ansi Function AutoGetMediaInfo1 Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef minfo As MediaType1) As Boolean
    ''' <summary>
    ''' Returns a Double, while the plain setters take an Integer value.
    ''' </summary>
    Public Declare Ansi Function AutoGetParam Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String) As Double
    ''' <summary>
    ''' Same argument list as AutoSetParam; only the entry point differs.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamSilent Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByVal value As Integer) As Boolean

    ''' <summary>
    ''' Returns a plain Integer code, which nothing in this module maps to text.
    ''' </summary>
    Public Declare Ansi Function AutoGetLastError Lib "PandorasAutomation.dll" () As Integer
    ''' <summary>
    ''' Takes the same site and device pair that LayerType carries.
    ''' </summary>
    Public Declare Ansi Function AutoIsLayerReallySelected Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    ''' <summary>
    ''' TimeType holds only Integers and is blittable, so the DLL writes directly into the caller's
    ''' structure, VersionNum included.
    ''' </summary>
    Public Declare Ansi Function AutoGetSequenceTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByRef time As TimeType) As Boolean
    ''' <summary>
    ''' The getter returns an Integer while AutoSetSequenceTransportMode takes a mode name string,
    ''' so a value read here cannot be passed straight back to the setter.
    ''' </summary>
    Public Declare Ansi Function AutoGetSequenceTransportMode Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Integer
    Public Declare Ansi Function AutoSetSequenceTransportMode Lib "PandorasAutomation.dll" (ByVal sequenceNumber As Integer, ByVal modeName As String) As Boolean
    ''' <summary>
    ''' cueId is an Integer id, as in AutoSetSequenceCuePlayMode.
    ''' </summary>
    Public Declare Ansi Function AutoMoveSequenceToCue Lib "PandorasAutomation.dll" (ByVal sequenceNumber As Integer, ByVal cueId As Integer) As Boolean
    Public Declare Ansi Function AutoMoveSequenceToTime Lib "PandorasAutomation.dll" (ByVal sequenceNum As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As Boolean
    ''' <summary>
    ''' isNext picks the direction as a 4-byte Boolean, and the cue form below has the same shape.
    ''' </summary>
    Public Declare Ansi Function AutoMoveSequenceToLastNextFrame Lib "PandorasAutomation.dll" (ByVal sequenceNum As Integer, ByVal isNext As Boolean) As Boolean
    Public Declare Ansi Function AutoMoveSequenceToLastNextCue Lib "PandorasAutomation.dll" (ByVal sequenceNum As Integer, ByVal isNext As Boolean) As Boolean
    ''' <summary>
    ''' Fills a TimeType like AutoGetSequenceTime, but takes a site, device and sequence.
    ''' </summary>
    Public Declare Ansi Function AutoGetClipRemainingTime Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal seqNum As Integer, ByRef time As TimeType) As Boolean
    Public Declare Ansi Function AutoGetRemainingTimeUntilNextCue Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByRef time As TimeType) As Boolean
    ''' <summary>
    ''' This count pairs with AutoGetSelectedLayer the way AutoGetNumTreeItemsInProject pairs with
    ''' AutoGetTreeItemInfo in PBA_GetProjectTree, where indexes run from 0 to the count minus 1.
    ''' </summary>
    Public Declare Ansi Function AutoGetNumSelectedLayers Lib "PandorasAutomation.dll" () As Integer
    ''' <summary>
    ''' LayerType holds only Integers and is blittable, so the DLL writes its three fields directly
    ''' into the caller's structure.
    ''' </summary>
    Public Declare Ansi Function AutoGetSelectedLayer Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef layer As LayerType) As Boolean

    ''' <summary>
    ''' The folder name goes out as a zero-terminated UTF-8 buffer.
    ''' </summary>
    Public Function AutoAddFolderToProjectW(ByVal name As String) As Boolean
        ' An empty name goes out as a lone zero byte rather than being refused, because the length
        ' test after the ReDim always passes.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(name)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddFolderToProject(bytes(0))
        End If
    End Function
    ''' <summary>
    ''' The private counterpart receives the address of the first encoded byte.
    ''' </summary>
    Private Declare Ansi Function AutoAddFolderToProject Lib "PandorasAutomation.dll" (ByRef name As Byte) As Boolean
    ''' <summary>
    ''' selectionMode is a plain Integer, and no enum in this module names its values.
    ''' </summary>
    Public Declare Ansi Function AutoSetDeviceSelection Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal selectionMode As Integer) As Boolean

    ''' <summary>
    ''' fullPath and folderName each get their own zero-terminated UTF-8 buffer. siteNum and the DMX
    ''' ids pass through unchanged.
    ''' </summary>
    Public Function AutoAddContentToFolderW(ByVal fullPath As String, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal folderName As String) As Boolean
        ' fullPath is encoded before folderName, so a Nothing folderName throws only after the
        ' first buffer is built.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(fullPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_foldername() As Byte = System.Text.Encoding.UTF8.GetBytes(folderName)
        ReDim Preserve bytes_foldername(bytes_foldername.Length)
        If bytes.Length > 0 And bytes_foldername.Length > 0 Then
            ' The two buffers are the first and last arguments, with the three Integers between
            ' them passed through in order.
            Return AutoAddContentToFolder(bytes(0), siteNum, dmxFolderId, dmxId, bytes_foldername(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddContentToFolder Lib "PandorasAutomation.dll" (ByRef fullPath As Byte, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef folderName As Byte) As Boolean

    ''' <summary>
    ''' Unlike AutoInitialize this returns a 4-byte Boolean, and it also sends waitForConnection as
    ''' a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoInitializeTCP Lib "PandorasAutomation.dll" (ByVal ipString As String, ByVal domainNumber As Integer, ByVal waitForConnection As Boolean) As Boolean
    ''' <summary>
    ''' Counts media in the project, a figure separate from AutoGetNumTreeItemsInProject, which is
    ''' the count PBA_GetProjectTree uses.
    ''' </summary>
    Public Declare Ansi Function AutoGetNumMediaInProject Lib "PandorasAutomation.dll" () As Integer

    ''' <summary>
    ''' Same scheme as AutoSetParamMultiSite with a Double value. Only the last device's result is
    ''' returned, and Nothing or an empty array gives False.
    ''' </summary>
    Public Function AutoSetParamDoubleMultiSite(ByVal devices() As Point, ByVal ParamName As String, ByVal value As Double) As Boolean
        ' Results accumulate as in the Integer form: only the last is kept.
        Dim pbRet As Boolean
        If devices Is Nothing Then Return False

        For id As Integer = 0 To devices.Length - 1
            ' value stays a Double all the way into AutoSetParamDouble, so nothing is rounded on
            ' this side.
            pbRet = AutoSetParamDouble(devices(id).X, devices(id).Y, ParamName, value)
        Next
        Return pbRet
    End Function

    ''' <summary>
    ''' The Double is passed in 8 bytes, where AutoSetParam passes a 4-byte Integer for the same
    ''' parameter name.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamDouble Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double) As Boolean

    ''' <summary>
    ''' silent and direct are two extra 4-byte Booleans after the value.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Integer, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    Public Declare Ansi Function AutoSetParamDoubleExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    ''' <summary>
    ''' The OfKind family replaces the ANSI name with an Integer paramKindId and otherwise mirrors
    ''' the named forms, including Double and Extended variants.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamOfKind Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Integer) As Boolean

    Public Declare Ansi Function AutoSetParamOfKindDouble Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Double) As Boolean

    Public Declare Ansi Function AutoSetParamOfKindExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Integer, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    Public Declare Ansi Function AutoSetParamOfKindDoubleExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramKindId As Integer, ByVal value As Double, ByVal silent As Boolean, ByVal direct As Boolean) As Boolean
    ''' <summary>
    ''' The selection-scoped Double forms take no site or device.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamInSelectionDouble Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Double) As Boolean
    Public Declare Ansi Function AutoSetParamOfKindInSelectionDouble Lib "PandorasAutomation.dll" (ByVal paramKindId As Integer, ByVal value As Double) As Boolean

    ''' <summary>
    ''' faderID and seqNum are plain Integers. The next declaration adds a cueId.
    ''' </summary>
    Public Declare Ansi Function AutoSetSellazaControllerFaderMapping Lib "PandorasAutomation.dll" (ByVal faderID As Integer, ByVal seqNum As Integer) As Boolean
    Public Declare Ansi Function AutoSetSellazaControllerCueMapping Lib "PandorasAutomation.dll" (ByVal cueBtnID As Integer, ByVal seqNum As Integer, ByVal cueId As Integer) As Boolean

    ''' <summary>
    ''' Name is the only encoded argument. The six Integers before it and cueKindId after it are
    ''' forwarded unchanged, and the buffer goes in seventh place in the private call.
    ''' </summary>
    Public Function AutoAddCueW(ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer, ByVal Name As String, ByVal cueKindId As Integer) As Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Name)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddCue(seqNum, cueId, hours, minutes, seconds, frames, bytes(0), cueKindId)
        End If
    End Function
    ''' <summary>
    ''' Private byte-buffer form, reached only through AutoAddCueW.
    ''' </summary>
    Private Declare Ansi Function AutoAddCue Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer, ByRef Name As Byte, ByVal cueKindId As Integer) As Boolean
    ''' <summary>
    ''' Removal by id takes a sequence number and a cue id. The next declaration removes every cue
    ''' of the sequence.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveCueById Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer) As Boolean
    Public Declare Ansi Function AutoRemoveAllCues Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Boolean

    ''' <summary>
    ''' Returns an Integer rather than a Boolean. AutoRemoveGraphicLayer takes siteId and layerId as
    ''' Integers.
    ''' </summary>
    Public Declare Ansi Function AutoAddGraphicLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer) As Integer
    Public Declare Ansi Function AutoRemoveGraphicLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer, ByVal layerId As Integer) As Boolean
    Public Declare Ansi Function AutoGetSequenceTransparency Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As Integer

    ''' <summary>
    ''' Double counterpart of the Integer AutoSetParamRelative.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamRelativeDouble Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double) As Boolean
    Public Declare Ansi Function AutoSetParamRelativeInSelectionDouble Lib "PandorasAutomation.dll" (ByVal ParamName As String, ByVal value As Double) As Boolean
    ''' <summary>
    ''' EnablePBBackup is sent as a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoBackupMode Lib "PandorasAutomation.dll" (ByVal EnablePBBackup As Boolean) As Boolean
    Public Declare Ansi Function AutoApplyView Lib "PandorasAutomation.dll" (ByVal ViewID As Integer) As Boolean

    ''' <summary>
    ''' spareFromSpread is set per site as a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoSetSpareFromSpread Lib "PandorasAutomation.dll" (ByVal siteId As Integer, ByVal spareFromSpread As Boolean) As Boolean

    ''' <summary>
    ''' ParamMediaType contains an array field, so it is not blittable. The marshaller copies it to
    ''' native memory and back around the call instead of handing over the caller's memory.
    ''' </summary>
    Public Declare Ansi Function AutoGetParamMedia Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByRef minfo As ParamMediaType) As Boolean
    Public Declare Ansi Function AutoGetParamObject Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByRef minfo As ParamMediaType) As Boolean
    ''' <summary>
    ''' mediaPath is ANSI-converted on the way in, and the result comes back in the 1024-byte path
    ''' buffer of ParamMediaType.
    ''' </summary>
    Public Declare Ansi Function AutoAddMediaIncrementID Lib "PandorasAutomation.dll" (ByVal mediaPath As String, ByVal siteNum As Integer, ByRef minfo As ParamMediaType) As Boolean
    ''' <summary>
    ''' Checks one site. AutoGetIsConnected further down takes no arguments.
    ''' </summary>
    Public Declare Ansi Function AutoIsSiteConnected Lib "PandorasAutomation.dll" (ByVal siteNum As Integer) As Boolean

    ''' <summary>
    ''' The four move calls share one signature, site and device, and differ only in entry point.
    ''' </summary>
    Public Declare Ansi Function AutoMoveLayerUp Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Public Declare Ansi Function AutoMoveLayerDown Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Public Declare Ansi Function AutoMoveLayerToFirstPosition Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    Public Declare Ansi Function AutoMoveLayerToLastPosition Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer) As Boolean
    ''' <summary>
    ''' Returns an Integer like AutoAddGraphicLayer. AutoRemoveVideoLayer takes the site and a
    ''' layerId.
    ''' </summary>
    Public Declare Ansi Function AutoAddVideoLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer) As Integer
    Public Declare Ansi Function AutoRemoveVideoLayer Lib "PandorasAutomation.dll" (ByVal siteId As Integer, ByVal layerId As Integer) As Boolean
    ''' <summary>
    ''' MarshalAs I1 reads the return value as a single byte. Declarations without it read a 4-byte
    ''' BOOL, so the two forms are not interchangeable for the same export.
    ''' </summary>
    Public Declare Ansi Function AutoSetEnableSellazaJogShuttle Lib "PandorasAutomation.dll" (ByVal enable As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Getter with no arguments, paired with the setter above. Both read a one-byte result.
    ''' </summary>
    Public Declare Ansi Function AutoGetEnableSellazaJogShuttle Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' enable is still sent as a 4-byte Boolean; only the return value uses I1.
    ''' </summary>
    Public Declare Ansi Function AutoSetEnableSellazaFaderExt Lib "PandorasAutomation.dll" (ByVal enable As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoGetEnableSellazaFaderExt Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' pData is passed by the address of its first element, with size as a separate Integer, the
    ''' same element-address technique the ...W wrappers use. tupleDimension is forwarded unchanged.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamByteTuples Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal paramName As String, ByVal tupleDimension As Integer, ByRef pData As Byte, ByVal size As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the mesh name becomes UTF-8. pParamName stays a String and is ANSI-converted by the
    ''' Declare, so the two names travel in different encodings.
    ''' </summary>
    Public Function AutoAssignMeshByNameW(ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal pMeshName As String, ByVal pParamName As String) As Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pMeshName)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAssignMeshByName(siteNum, deviceNum, bytes(0), pParamName)
        End If
    End Function
    ''' <summary>
    ''' This private declaration reads a one-byte result, unlike the 4-byte results of older
    ''' declarations such as AutoAssignMesh.
    ''' </summary>
    Private Declare Ansi Function AutoAssignMeshByName Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByRef pMeshName As Byte, ByVal pParamName As String) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Same split as AutoAssignMeshByNameW: the media name goes as UTF-8, the parameter name as
    ''' ANSI.
    ''' </summary>
    Public Function AutoAssignMediaByNameW(ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal pMediaName As String, ByVal pParamName As String) As Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pMediaName)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAssignMediaByName(siteNum, deviceNum, bytes(0), pParamName)
        End If
    End Function
    Private Declare Ansi Function AutoAssignMediaByName Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByRef pMediaName As Byte, ByVal pParamName As String) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Calls AutoAssignMediaByNameW for every device, so the name is re-encoded on each pass. As
    ''' with the other multi-site helpers, only the last result is returned, and Nothing or an empty
    ''' array gives False.
    ''' </summary>
    Public Function AutoAssignMediaByNameMultiSite(ByVal devices() As Point, ByVal pMediaName As String, ByVal pParamName As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' pbRet holds only the latest result, so it is False for an empty array.
        Dim pbRet As Boolean
        If devices Is Nothing Then Return False

        For id As Integer = 0 To devices.Length - 1
            ' Each pass encodes the same name into a new byte buffer, so the encoding work grows
            ' with the number of devices.
            pbRet = AutoAssignMediaByNameW(devices(id).X, devices(id).Y, pMediaName, pParamName)
        Next
        Return pbRet
    End Function

    ''' <summary>
    ''' Folder path and project path are encoded separately. Neither string may be Nothing.
    ''' </summary>
    Public Function AutoAddContentFolderW(ByVal pFolderPath As String, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal pProjectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' pFolderPath is encoded first, and a Nothing pProjectPath still throws before any DLL
        ' call.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pFolderPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_projectpath() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes_projectpath(bytes_projectpath.Length)
        If bytes.Length > 0 And bytes_projectpath.Length > 0 Then
            ' The two buffers are the first and last arguments, with three Integers between them.
            Return AutoAddContentFolder(bytes(0), siteNum, dmxFolderId, dmxId, bytes_projectpath(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddContentFolder Lib "PandorasAutomation.dll" (ByRef pFolderPath As Byte, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef pProjectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' The project path goes out as UTF-8; allEquallyNamed is passed through as is.
    ''' </summary>
    Public Function AutoRemoveContentByNameW(ByVal pProjectPath As String, ByVal allEquallyNamed As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' A single buffer. allEquallyNamed goes out as a 4-byte Boolean.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoRemoveContentByName(bytes(0), allEquallyNamed)
        End If
    End Function
    Private Declare Ansi Function AutoRemoveContentByName Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal allEquallyNamed As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' removeFolder is sent as a 4-byte Boolean, and the result is read as a single byte.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveAllResources Lib "PandorasAutomation.dll" (ByVal removeFolder As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Name and folder root are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoAddFolderToProjectPathW(ByVal pName As String, ByVal pFolderRoot As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The pName buffer is built first, then the pFolderRoot buffer, and they are passed in
        ' that order.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pName)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_folderroot() As Byte = System.Text.Encoding.UTF8.GetBytes(pFolderRoot)
        ReDim Preserve bytes_folderroot(bytes_folderroot.Length)
        If bytes.Length > 0 And bytes_folderroot.Length > 0 Then
            Return AutoAddFolderToProjectPath(bytes(0), bytes_folderroot(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddFolderToProjectPath Lib "PandorasAutomation.dll" (ByRef pName As Byte, ByRef pFolderRoot As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Single-buffer wrapper for the folder path.
    ''' </summary>
    Public Function AutoRemoveFolderFromProjectW(ByVal pFolderPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pFolderPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoRemoveFolderFromProject(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoRemoveFolderFromProject Lib "PandorasAutomation.dll" (ByRef pFolderPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' The cue wait time uses the hours, minutes, seconds, frames order.
    ''' </summary>
    Public Declare Ansi Function AutoSetSequenceCueWaitTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' The jump target time uses the same order as the wait time.
    ''' </summary>
    Public Declare Ansi Function AutoSetSequenceCueJumpTargetTime Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' jumpCount is a plain Integer.
    ''' </summary>
    Public Declare Ansi Function AutoSetSequenceCueJumpCount Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer, ByVal jumpCount As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoResetSequenceCueTriggerCount Lib "PandorasAutomation.dll" (ByVal seqNum As Integer, ByVal cueId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Returns an Integer, while AutoGetContentIsConsistentById, with the same two arguments,
    ''' returns a one-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoGetContentIsConsistent Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As Integer

    ''' <summary>
    ''' Returns the DLL's Integer result. The default 0 would be returned only if the length test
    ''' failed, which the ReDim rules out.
    ''' </summary>
    Public Function AutoGetContentIsConsistentByNameW(ByVal pProjectPath As String) As Integer
        ' Path-based form of the consistency query, returning the same Integer type as
        ' AutoGetContentIsConsistent.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoGetContentIsConsistentByName(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoGetContentIsConsistentByName Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte) As Integer
    ''' <summary>
    ''' Returns an Integer, the same type AutoRemoveSequence takes as seqNum.
    ''' </summary>
    Public Declare Ansi Function AutoCreateSequence Lib "PandorasAutomation.dll" () As Integer
    Public Declare Ansi Function AutoRemoveSequence Lib "PandorasAutomation.dll" (ByVal seqNum As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Removes by the dmxFolderId and dmxId pair.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveContentFromProjectById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' removeAllFolder is sent as a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveAllResourcesFromProject Lib "PandorasAutomation.dll" (ByVal removeAllFolder As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Name and project path are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoCreateNewFolderInProjectW(ByVal pName As String, ByVal pProjectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The name and the project path are encoded in that order and passed in that order.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pName)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_projectpath() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes_projectpath(bytes_projectpath.Length)
        If bytes.Length > 0 And bytes_projectpath.Length > 0 Then
            Return AutoCreateNewFolderInProject(bytes(0), bytes_projectpath(0))
        End If
    End Function
    Private Declare Ansi Function AutoCreateNewFolderInProject Lib "PandorasAutomation.dll" (ByRef pName As Byte, ByRef pProjectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' AutoGetContentIsConsistent is the form of this query that returns an Integer.
    ''' </summary>
    Public Declare Ansi Function AutoGetContentIsConsistentById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Full path and folder name are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeToFolderW(ByVal Fullpath As String, ByVal Foldername As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' Fullpath is encoded first, then Foldername.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Fullpath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_foldername() As Byte = System.Text.Encoding.UTF8.GetBytes(Foldername)
        ReDim Preserve bytes_foldername(bytes_foldername.Length)
        If bytes.Length > 0 And bytes_foldername.Length > 0 Then
            Return AutoAddContentFromLocalNodeToFolder(bytes(0), bytes_foldername(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddContentFromLocalNodeToFolder Lib "PandorasAutomation.dll" (ByRef Fullpath As Byte, ByRef Foldername As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' A single buffer for the folder path.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeW(ByVal FolderPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(FolderPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddContentFolderFromLocalNode(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddContentFolderFromLocalNode Lib "PandorasAutomation.dll" (ByRef FolderPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Folder path and folder name are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeToFolderW(ByVal FolderPath As String, ByVal Foldername As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' FolderPath is encoded first, then Foldername.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(FolderPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_foldername() As Byte = System.Text.Encoding.UTF8.GetBytes(Foldername)
        ReDim Preserve bytes_foldername(bytes_foldername.Length)
        If bytes.Length > 0 And bytes_foldername.Length > 0 Then
            Return AutoAddContentFolderFromLocalNodeToFolder(bytes(0), bytes_foldername(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddContentFolderFromLocalNodeToFolder Lib "PandorasAutomation.dll" (ByRef FolderPath As Byte, ByRef Foldername As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' No arguments, and the result is read as one byte.
    ''' </summary>
    Public Declare Ansi Function AutoGetIsConnected Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the URL is encoded; the DMX ids pass through unchanged.
    ''' </summary>
    Public Function AutoSetBrowserURLW(ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal pURL As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pURL)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetBrowserURL(dmxFolderId, dmxId, bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoSetBrowserURL Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByRef pURL As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Project path and URL are both encoded, each with its own terminator.
    ''' </summary>
    Public Function AutoSetBrowserURLByNameW(ByVal pProjectPath As String, ByVal pURL As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' pProjectPath is encoded first, then pURL.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_url() As Byte = System.Text.Encoding.UTF8.GetBytes(pURL)
        ReDim Preserve bytes_url(bytes_url.Length)
        If bytes.Length > 0 And bytes_url.Length > 0 Then
            Return AutoSetBrowserURLByName(bytes(0), bytes_url(0))
        End If
    End Function
    Private Declare Ansi Function AutoSetBrowserURLByName Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByRef pURL As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' isMaster is sent as a 4-byte Boolean.
    ''' </summary>
    Public Declare Ansi Function AutoSetNodeOfSiteIsAudioClockMaster Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal isMaster As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Content name and folder name are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoMoveContentToFolderW(ByVal pContentName As String, ByVal pFolderName As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' pContentName is encoded first, then pFolderName.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pContentName)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_foldername() As Byte = System.Text.Encoding.UTF8.GetBytes(pFolderName)
        ReDim Preserve bytes_foldername(bytes_foldername.Length)
        If bytes.Length > 0 And bytes_foldername.Length > 0 Then
            Return AutoMoveContentToFolder(bytes(0), bytes_foldername(0))
        End If
    End Function
    Private Declare Ansi Function AutoMoveContentToFolder Lib "PandorasAutomation.dll" (ByRef pContentName As Byte, ByRef pFolderName As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Single-buffer wrapper for a project path.
    ''' </summary>
    Public Function AutoReloadResourceW(ByVal projectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(projectPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoReloadResource(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoReloadResource Lib "PandorasAutomation.dll" (ByRef projectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Single-buffer wrapper with the same shape as AutoReloadResourceW.
    ''' </summary>
    Public Function AutoSpreadResourceW(ByVal projectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(projectPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSpreadResource(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoSpreadResource Lib "PandorasAutomation.dll" (ByRef projectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Relative Double change with silent and direct flags, with the same arguments as
    ''' AutoSetParamDoubleExtended.
    ''' </summary>
    Public Declare Ansi Function AutoSetParamRelativeDoubleExtended Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal deviceNum As Integer, ByVal ParamName As String, ByVal value As Double, ByVal silent As Boolean, ByVal direct As Boolean) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Takes an output number in second place, where the FirstPass variants further down take a
    ''' device number.
    ''' </summary>
    Public Declare Ansi Function AutoSendMouseInput Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal outputNum As Integer, ByVal eventtype As Integer, ByVal screenPosX As Integer, ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' touchId, touchType and both screen positions are Integers.
    ''' </summary>
    Public Declare Ansi Function AutoSendTouchInput Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal outputNum As Integer, ByVal touchId As Integer, ByVal touchType As Integer, ByVal screenPosX As Integer, ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' eventType and keycode are passed as given.
    ''' </summary>
    Public Declare Ansi Function AutoSendKeyboardInput Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal eventType As Integer, ByVal keycode As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' PBA_GetProjectTree calls this only for items of type Media, passing the same index it gave
    ''' AutoGetTreeItemInfo.
    ''' </summary>
    Public Declare Ansi Function AutoGetMediaInfoFromTreeItem Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByRef minfo As MediaType1) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The parameter is named minfo but is a TreeItemType. PBA_GetProjectTree calls this once for
    ''' each index from 0 to the count minus 1.
    ''' </summary>
    Public Declare Ansi Function AutoGetTreeItemInfo Lib "PandorasAutomation.dll" (ByVal index As Integer, ByRef minfo As TreeItemType) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' In PBA_GetProjectTree this count sets both the array sizes and the loop bound.
    ''' </summary>
    Public Declare Ansi Function AutoGetNumTreeItemsInProject Lib "PandorasAutomation.dll" () As Integer

    ''' <summary>
    ''' The private call this wraps reads a 4-byte result, unlike its I1 neighbours.
    ''' </summary>
    Public Function AutoAddFolderToTreeItemW(ByVal name As String, ByVal index As Integer) As Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(name)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddFolderToTreeItem(bytes(0), index)
        End If
    End Function
    ''' <summary>
    ''' No MarshalAs on the result, so it is read as a 4-byte Boolean.
    ''' </summary>
    Private Declare Ansi Function AutoAddFolderToTreeItem Lib "PandorasAutomation.dll" (ByRef name As Byte, ByVal index As Integer) As Boolean

    ''' <summary>
    ''' One buffer plus four Integers forwarded in order.
    ''' </summary>
    Public Function AutoAddContentToTreeItemW(ByVal fullPath As String, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal treeItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(fullPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddContentToTreeItem(bytes(0), siteNum, dmxFolderId, dmxId, treeItemId)
        End If
    End Function
    Private Declare Ansi Function AutoAddContentToTreeItem Lib "PandorasAutomation.dll" (ByRef fullPath As Byte, ByVal siteNum As Integer, ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal treeItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' One buffer plus the tree index.
    ''' </summary>
    Public Function AutoAddContentFromLocalNodeToTreeItemW(ByVal fullPath As String, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(fullPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddContentFromLocalNodeToTreeItem(bytes(0), index)
        End If
    End Function
    Private Declare Ansi Function AutoAddContentFromLocalNodeToTreeItem Lib "PandorasAutomation.dll" (ByRef fullPath As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' One buffer for the folder, plus the tree index.
    ''' </summary>
    Public Function AutoAddContentFolderFromLocalNodeToTreeItemW(ByVal folder As String, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(folder)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddContentFolderFromLocalNodeToTreeItem(bytes(0), index)
        End If
    End Function
    Private Declare Ansi Function AutoAddContentFolderFromLocalNodeToTreeItem Lib "PandorasAutomation.dll" (ByRef folder As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Both arguments are tree indexes, the numbers PBA_GetProjectTree uses as keys, so a cache
    ''' built earlier still describes the tree as it was when PBA_GetProjectTree last ran.
    ''' </summary>
    Public Declare Ansi Function AutoMoveTreeItem Lib "PandorasAutomation.dll" (ByVal itemIdFrom As Integer, ByVal itemIdTo As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoRemoveTreeItem Lib "PandorasAutomation.dll" (ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Overloaded with the private AutoGetThumbnailByPath further down. A String path binds here
    ''' with width and height ByRef, while a Byte first argument binds to the private form.
    ''' </summary>
    Public Declare Ansi Function AutoGetThumbnailByPath Lib "PandorasAutomation.dll" (ByVal path As String, ByRef width As Integer, ByRef height As Integer, ByRef data As Object) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' data is ByRef Object, which platform invoke marshals as a VARIANT by default. The Byte()
    ''' overload further down is the other choice, picked by argument type.
    ''' </summary>
    Public Declare Ansi Function AutoGetThumbnailByItemIndex Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByRef width As Integer, ByRef height As Integer, ByRef data As Object) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Path form. The ItemIndex and DmxId forms follow it.
    ''' </summary>
    Public Function AutoReloadAndSpreadResourceByPathW(ByVal pProjectPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoReloadAndSpreadResourceByPath(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoReloadAndSpreadResourceByPath Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    Public Declare Ansi Function AutoReloadAndSpreadResourceByItemIndex Lib "PandorasAutomation.dll" (ByVal treeItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    Public Declare Ansi Function AutoReloadAndSpreadResourceByDmxId Lib "PandorasAutomation.dll" (ByVal dmxfolderId As Integer, ByVal dmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' A single UTF-8 buffer; the string's content is not inspected here.
    ''' </summary>
    Public Function AutoAddEncryptionKeyW(ByVal Key As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Key)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddEncryptionKey(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddEncryptionKey Lib "PandorasAutomation.dll" (ByRef Key As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' A single UTF-8 buffer, built like the key wrapper above.
    ''' </summary>
    Public Function AutoAddEncryptionPolicyW(ByVal Policy As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Policy)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAddEncryptionPolicy(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoAddEncryptionPolicy Lib "PandorasAutomation.dll" (ByRef Policy As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' The buffer goes first and SiteID second.
    ''' </summary>
    Public Function AutoRemoveAssetOnSiteW(ByVal pProjectPath As String, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoRemoveAssetOnSite(bytes(0), SiteID)
        End If
    End Function
    Private Declare Ansi Function AutoRemoveAssetOnSite Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The dmx id pair followed by the site.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveAssetOnSiteById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The tree item index followed by the site.
    ''' </summary>
    Public Declare Ansi Function AutoRemoveAssetOnSiteByTreeItem Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByVal SiteID As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Project path and local path are separate buffers, and the site id passes unchanged.
    ''' </summary>
    Public Function AutoAttachAssetOnSiteW(ByVal pProjectPath As String, ByVal SiteID As Integer, ByVal pLocalPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The project path and the local path are encoded separately, and SiteID sits between them
        ' in the call.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pProjectPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_localpath() As Byte = System.Text.Encoding.UTF8.GetBytes(pLocalPath)
        ReDim Preserve bytes_localpath(bytes_localpath.Length)
        If bytes.Length > 0 And bytes_localpath.Length > 0 Then
            Return AutoAttachAssetOnSite(bytes(0), SiteID, bytes_localpath(0))
        End If
    End Function
    Private Declare Ansi Function AutoAttachAssetOnSite Lib "PandorasAutomation.dll" (ByRef pProjectPath As Byte, ByVal SiteID As Integer, ByRef pLocalPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the local path is encoded; the ids pass through.
    ''' </summary>
    Public Function AutoAttachAssetOnSiteByIdW(ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal SiteID As Integer, ByVal pLocalPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pLocalPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAttachAssetOnSiteById(dmxFolderId, dmxId, SiteID, bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoAttachAssetOnSiteById Lib "PandorasAutomation.dll" (ByVal dmxFolderId As Integer, ByVal dmxId As Integer, ByVal SiteID As Integer, ByRef pLocalPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the local path is encoded; the tree item index and site pass through.
    ''' </summary>
    Public Function AutoAttachAssetOnSiteByTreeItemW(ByVal treeItemIndex As Integer, ByVal SiteID As Integer, ByVal pLocalPath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pLocalPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoAttachAssetOnSiteByTreeItem(treeItemIndex, SiteID, bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoAttachAssetOnSiteByTreeItem Lib "PandorasAutomation.dll" (ByVal treeItemIndex As Integer, ByVal SiteID As Integer, ByRef pLocalPath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' value is sent as an 8-byte Double.
    ''' </summary>
    Public Declare Ansi Function AutoSetASIOMasterVolume Lib "PandorasAutomation.dll" (ByVal SiteID As Integer, ByVal value As Double) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' data must be Nothing or a Byte array, otherwise CType throws InvalidCastException. After the
    ''' call, data receives whatever array the DLL left in thumbnail.
    ''' </summary>
    Public Function AutoGetThumbnailByPathW(ByVal path As String, ByRef width As Integer, ByRef height As Integer, ByRef data As Object) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(path)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            ' CType on Nothing yields a Nothing array instead of throwing, so a caller may pass
            ' Nothing here.
            Dim thumbnail() As Byte = CType(data, Byte())
            ' bytes(0) is a Byte, so overload resolution binds this call to the private
            ' declaration with Byte() data, not to the public String and Object one.
            Dim result As Boolean = AutoGetThumbnailByPath(bytes(0), width, height, thumbnail)
            ' thumbnail is a separate local, so this assignment is what passes the resulting array
            ' back; without it the caller's data would keep the value it passed in.
            data = thumbnail
            Return result
        End If
    End Function
    ''' <summary>
    ''' Same entry point as the public AutoGetThumbnailByPath, but declared with a byte path and
    ''' Byte() data.
    ''' </summary>
    Private Declare Ansi Function AutoGetThumbnailByPath Lib "PandorasAutomation.dll" (ByRef Path As Byte, ByRef width As Integer, ByRef height As Integer, ByRef data As Byte()) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Overloads the earlier AutoGetThumbnailByItemIndex: a Byte() argument binds here, and an
    ''' Object argument binds to the other declaration.
    ''' </summary>
    Public Declare Ansi Function AutoGetThumbnailByItemIndex Lib "PandorasAutomation.dll" (ByVal treeItemindex As Integer, ByRef width As Integer, ByRef height As Integer, ByRef data As Byte()) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' setDmxIds is sent as a 4-byte Boolean, and the two ids follow as Integers.
    ''' </summary>
    Public Declare Ansi Function AutoCreatePlaylist Lib "PandorasAutomation.dll" (ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the playlist folder path is encoded.
    ''' </summary>
    Public Function AutoCreatePlaylistByPathW(ByVal pPlaylistFolderPath As String, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistFolderPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoCreatePlaylistByPath(bytes(0), setDmxIds, newDmxFolderId, newDmxId)
        End If
    End Function
    Private Declare Ansi Function AutoCreatePlaylistByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistFolderPath As Byte, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Tree-item form with the same flag and ids.
    ''' </summary>
    Public Declare Ansi Function AutoCreatePlaylistByItemId Lib "PandorasAutomation.dll" (ByVal playlistFolderItemId As Integer, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the playlist folder path goes through UTF-8. pResourceFolderPath is a plain String, so
    ''' under Declare Ansi it is converted to the ANSI code page.
    ''' </summary>
    Public Function AutoCreatePlaylistFromFolderByPathW(ByVal pPlaylistFolderPath As String, ByVal pResourceFolderPath As String, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' Only the playlist folder path is encoded here; the resource folder path is left to the
        ' Declare's ANSI conversion.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistFolderPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoCreatePlaylistFromFolderByPath(bytes(0), pResourceFolderPath, setDmxIds, newDmxFolderId, newDmxId)
        End If
    End Function
    Private Declare Ansi Function AutoCreatePlaylistFromFolderByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistFolderPath As Byte, ByVal pResourceFolderPath As String, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Both folders are addressed by tree item ids.
    ''' </summary>
    Public Declare Ansi Function AutoCreatePlaylistFromFolderByItemId Lib "PandorasAutomation.dll" (ByVal playlistFolderItemId As Integer, ByVal resourceFolderItemId As Integer, ByVal setDmxIds As Boolean, ByVal newDmxFolderId As Integer, ByVal newDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Four ids: the playlist pair, then the resource pair.
    ''' </summary>
    Public Declare Ansi Function AutoPushBackPlaylistEntryByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal resourceDmxFolderId As Integer, ByVal resourceDmxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Playlist path and resource path are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoPushBackPlaylistEntryByPathW(ByVal pPlaylistPath As String, ByVal pResourcePath As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The playlist path is encoded first, then the resource path.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_resourcepath() As Byte = System.Text.Encoding.UTF8.GetBytes(pResourcePath)
        ReDim Preserve bytes_resourcepath(bytes_resourcepath.Length)
        If bytes.Length > 0 And bytes_resourcepath.Length > 0 Then
            Return AutoPushBackPlaylistEntryByPath(bytes(0), bytes_resourcepath(0))
        End If
    End Function
    Private Declare Ansi Function AutoPushBackPlaylistEntryByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByRef pResourcePath As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Both the playlist and the resource are addressed by tree item ids.
    ''' </summary>
    Public Declare Ansi Function AutoPushBackPlaylistEntryByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal resourceItemId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The dmx id form adds the index as a fifth Integer.
    ''' </summary>
    Public Declare Ansi Function AutoInsertPlaylistEntryByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal resourceDmxFolderId As Integer, ByVal resourceDmxId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Same two buffers as AutoPushBackPlaylistEntryByPathW, plus the target index.
    ''' </summary>
    Public Function AutoInsertPlaylistEntryByPathW(ByVal pPlaylistPath As String, ByVal pResourcePath As String, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The index follows the two buffers.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_resourcepath() As Byte = System.Text.Encoding.UTF8.GetBytes(pResourcePath)
        ReDim Preserve bytes_resourcepath(bytes_resourcepath.Length)
        If bytes.Length > 0 And bytes_resourcepath.Length > 0 Then
            Return AutoInsertPlaylistEntryByPath(bytes(0), bytes_resourcepath(0), index)
        End If
    End Function
    Private Declare Ansi Function AutoInsertPlaylistEntryByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByRef pResourcePath As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoInsertPlaylistEntryByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal resourceItemId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Removes the entry at index from a playlist addressed by dmx ids.
    ''' </summary>
    Public Declare Ansi Function AutoRemovePlaylistEntryByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' One buffer plus the entry index.
    ''' </summary>
    Public Function AutoRemovePlaylistEntryByPathW(ByVal pPlaylistPath As String, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoRemovePlaylistEntryByPath(bytes(0), index)
        End If
    End Function
    Private Declare Ansi Function AutoRemovePlaylistEntryByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoRemovePlaylistEntryByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Returns the size as an Integer.
    ''' </summary>
    Public Declare Ansi Function AutoGetPlaylistSizeByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer) As Integer

    ''' <summary>
    ''' Returns the DLL's Integer result. The default 0 is reached only if the length test fails,
    ''' which the ReDim rules out.
    ''' </summary>
    Public Function AutoGetPlaylistSizeByPathW(ByVal pPlaylistPath As String) As Integer
        ' Path form of the size query.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoGetPlaylistSizeByPath(bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoGetPlaylistSizeByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte) As Integer
    ''' <summary>
    ''' Item-id form of the size query.
    ''' </summary>
    Public Declare Ansi Function AutoGetPlaylistSizeByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer) As Integer
    ''' <summary>
    ''' index and newIndex are two plain Integers.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryIndexByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' One buffer plus index and newIndex.
    ''' </summary>
    Public Function AutoSetPlayListEntryIndexByPathW(ByVal pPlaylistPath As String, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryIndexByPath(bytes(0), index, newIndex)
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryIndexByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoSetPlayListEntryIndexByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal newIndex As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Seven Integers: two ids, the entry index and the four time parts.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryDurationByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' The playlist path is encoded, and the duration passes as separate hour, minute, second and
    ''' frame arguments.
    ''' </summary>
    Public Function AutoSetPlayListEntryDurationByPathW(ByVal pPlaylistPath As String, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' One buffer, then the index, then the four time parts.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryDurationByPath(bytes(0), index, hours, minutes, seconds, frames)
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryDurationByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Item-id form with the same index and time order.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryDurationByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Same layout as the duration setter, for the fade-out time.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryFadeOutTimeByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Path form of the fade-out setter.
    ''' </summary>
    Public Function AutoSetPlayListEntryFadeOutTimeByPathW(ByVal pPlaylistPath As String, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryFadeOutTimeByPath(bytes(0), index, hours, minutes, seconds, frames)
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryFadeOutTimeByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Item-id form of the fade-out setter.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryFadeOutTimeByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Same layout, for the in point.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryInPointByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Path form of the in-point setter.
    ''' </summary>
    Public Function AutoSetPlayListEntryInPointByPathW(ByVal pPlaylistPath As String, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryInPointByPath(bytes(0), index, hours, minutes, seconds, frames)
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryInPointByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Item-id form of the in-point setter.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryInPointByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Same layout, for the out point.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryOutPointByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Path form of the out-point setter.
    ''' </summary>
    Public Function AutoSetPlayListEntryOutPointByPathW(ByVal pPlaylistPath As String, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryOutPointByPath(bytes(0), index, hours, minutes, seconds, frames)
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryOutPointByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Item-id form of the out-point setter.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryOutPointByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByVal hours As Integer, ByVal minutes As Integer, ByVal seconds As Integer, ByVal frames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' No entry index is taken in any of the three transition forms, only the playlist and
    ''' fadeFxId.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryTransitionByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' One buffer plus fadeFxId.
    ''' </summary>
    Public Function AutoSetPlayListEntryTransitionByPathW(ByVal pPlaylistPath As String, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryTransitionByPath(bytes(0), fadeFxId)
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryTransitionByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Item-id form of the transition setter.
    ''' </summary>
    Public Declare Ansi Function AutoSetPlayListEntryTransitionByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal fadeFxId As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the note text is converted; the playlist is addressed by its DMX ids.
    ''' </summary>
    Public Function AutoSetPlayListEntryNoteByDmxIdW(ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByVal pNote As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' Only the note is encoded, and its buffer goes last in the call.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pNote)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryNoteByDmxId(playlistDmxFolderId, playlistDmxId, index, bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryNoteByDmxId Lib "PandorasAutomation.dll" (ByVal playlistDmxFolderId As Integer, ByVal playlistDmxId As Integer, ByVal index As Integer, ByRef pNote As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Playlist path and note are separate zero-terminated UTF-8 buffers.
    ''' </summary>
    Public Function AutoSetPlayListEntryNoteByPathW(ByVal pPlaylistPath As String, ByVal index As Integer, ByVal pNote As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The playlist path is encoded first, then the note, with index between them in the call.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pPlaylistPath)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_note() As Byte = System.Text.Encoding.UTF8.GetBytes(pNote)
        ReDim Preserve bytes_note(bytes_note.Length)
        If bytes.Length > 0 And bytes_note.Length > 0 Then
            Return AutoSetPlayListEntryNoteByPath(bytes(0), index, bytes_note(0))
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryNoteByPath Lib "PandorasAutomation.dll" (ByRef pPlaylistPath As Byte, ByVal index As Integer, ByRef pNote As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Only the note text is converted; the playlist is addressed by its tree item id.
    ''' </summary>
    Public Function AutoSetPlayListEntryNoteByItemIdW(ByVal playlistItemId As Integer, ByVal index As Integer, ByVal pNote As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' Only the note is encoded; the item id and index pass through.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pNote)
        ReDim Preserve bytes(bytes.Length)
        If bytes.Length > 0 Then
            Return AutoSetPlayListEntryNoteByItemId(playlistItemId, index, bytes(0))
        End If
    End Function
    Private Declare Ansi Function AutoSetPlayListEntryNoteByItemId Lib "PandorasAutomation.dll" (ByVal playlistItemId As Integer, ByVal index As Integer, ByRef pNote As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Filename and encoding preset become separate UTF-8 buffers. The duration is passed as hours,
    ''' minutes, seconds and frames.
    ''' </summary>
    Public Function AutoRecordLiveInputByIdW(ByVal folderID As Integer, ByVal fileID As Integer, ByVal pFilename As String, ByVal pEncodingPreset As String, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The filename is encoded first, then the preset. The four duration parts follow the two
        ' buffers in the call.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pFilename)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_preset() As Byte = System.Text.Encoding.UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve bytes_preset(bytes_preset.Length)
        If bytes.Length > 0 And bytes_preset.Length > 0 Then
            Return AutoRecordLiveInputById(folderID, fileID, bytes(0), bytes_preset(0), durationHour, durationMin, durationSec, durationFrames)
        End If
    End Function
    Private Declare Ansi Function AutoRecordLiveInputById Lib "PandorasAutomation.dll" (ByVal folderID As Integer, ByVal fileID As Integer, ByRef pFilename As Byte, ByRef pEncodingPreset As Byte, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Same buffers as AutoRecordLiveInputByIdW, but without a duration.
    ''' </summary>
    Public Function AutoRecordLiveInputByIdStartW(ByVal folderID As Integer, ByVal fileID As Integer, ByVal pFilename As String, ByVal pEncodingPreset As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The same two buffers, with no time arguments.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pFilename)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_preset() As Byte = System.Text.Encoding.UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve bytes_preset(bytes_preset.Length)
        If bytes.Length > 0 And bytes_preset.Length > 0 Then
            Return AutoRecordLiveInputByIdStart(folderID, fileID, bytes(0), bytes_preset(0))
        End If
    End Function
    Private Declare Ansi Function AutoRecordLiveInputByIdStart Lib "PandorasAutomation.dll" (ByVal folderID As Integer, ByVal fileID As Integer, ByRef pFilename As Byte, ByRef pEncodingPreset As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Takes no arguments, and its result is read as one byte.
    ''' </summary>
    Public Declare Ansi Function AutoRecordLiveInputStop Lib "PandorasAutomation.dll" () As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Three separate UTF-8 buffers: the live input name, the filename and the preset. None of the
    ''' three strings may be Nothing.
    ''' </summary>
    Public Function AutoRecordLiveInputByNameW(ByVal pLiveInput As String, ByVal pFilename As String, ByVal pEncodingPreset As String, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' All three strings are encoded before the length test, so a Nothing in any of them throws
        ' before the DLL is called.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pLiveInput)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_filename() As Byte = System.Text.Encoding.UTF8.GetBytes(pFilename)
        ReDim Preserve bytes_filename(bytes_filename.Length)
        Dim bytes_preset() As Byte = System.Text.Encoding.UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve bytes_preset(bytes_preset.Length)
        ' And evaluates all three comparisons, and each is true after its ReDim.
        If bytes.Length > 0 And bytes_filename.Length > 0 And bytes_preset.Length > 0 Then
            Return AutoRecordLiveInputByName(bytes(0), bytes_filename(0), bytes_preset(0), durationHour, durationMin, durationSec, durationFrames)
        End If
    End Function
    Private Declare Ansi Function AutoRecordLiveInputByName Lib "PandorasAutomation.dll" (ByRef pLiveInput As Byte, ByRef pFilename As Byte, ByRef pEncodingPreset As Byte, ByVal durationHour As Integer, ByVal durationMin As Integer, ByVal durationSec As Integer, ByVal durationFrames As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Same three buffers as AutoRecordLiveInputByNameW, without a duration.
    ''' </summary>
    Public Function AutoRecordLiveInputByNameStartW(ByVal pLiveInput As String, ByVal pFilename As String, ByVal pEncodingPreset As String) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' The same three encodings as AutoRecordLiveInputByNameW, in the same order.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pLiveInput)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_filename() As Byte = System.Text.Encoding.UTF8.GetBytes(pFilename)
        ReDim Preserve bytes_filename(bytes_filename.Length)
        Dim bytes_preset() As Byte = System.Text.Encoding.UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve bytes_preset(bytes_preset.Length)
        If bytes.Length > 0 And bytes_filename.Length > 0 And bytes_preset.Length > 0 Then
            Return AutoRecordLiveInputByNameStart(bytes(0), bytes_filename(0), bytes_preset(0))
        End If
    End Function
    Private Declare Ansi Function AutoRecordLiveInputByNameStart Lib "PandorasAutomation.dll" (ByRef pLiveInput As Byte, ByRef pFilename As Byte, ByRef pEncodingPreset As Byte) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Filename and preset go as UTF-8 buffers. The start and end times are passed as separate
    ''' hour, minute, second and frame arguments.
    ''' </summary>
    Public Function AutoExportVideoW(ByVal pFilename As String, ByVal pEncodingPreset As String, ByVal seqNum As Integer, ByVal startHour As Integer, ByVal startMinute As Integer, ByVal startSec As Integer, ByVal startFrame As Integer, ByVal endHour As Integer, ByVal endMinute As Integer, ByVal endSecond As Integer, ByVal endFrame As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
        ' Two buffers come first, then seqNum and the start and end times as eight Integers.
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pFilename)
        ReDim Preserve bytes(bytes.Length)
        Dim bytes_preset() As Byte = System.Text.Encoding.UTF8.GetBytes(pEncodingPreset)
        ReDim Preserve bytes_preset(bytes_preset.Length)
        If bytes.Length > 0 And bytes_preset.Length > 0 Then
            Return AutoExportVideo(bytes(0), bytes_preset(0), seqNum, startHour, startMinute, startSec, startFrame, endHour, endMinute, endSecond, endFrame)
        End If
    End Function
    Private Declare Ansi Function AutoExportVideo Lib "PandorasAutomation.dll" (ByRef pFilename As Byte, ByRef pEncodingPreset As Byte, ByVal seqNum As Integer, ByVal startHour As Integer, ByVal startMinute As Integer, ByVal startSec As Integer, ByVal startFrame As Integer, ByVal endHour As Integer, ByVal endMinute As Integer, ByVal endSecond As Integer, ByVal endFrame As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' devicenum takes the place that outputNum has in AutoSendMouseInput.
    ''' </summary>
    Public Declare Ansi Function AutoSendMouseInputFirstPass Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal devicenum As Integer, ByVal eventtype As Integer, ByVal screenPosX As Integer, ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' devicenum takes the place that outputNum has in AutoSendTouchInput.
    ''' </summary>
    Public Declare Ansi Function AutoSendTouchInputFirstPass Lib "PandorasAutomation.dll" (ByVal siteNum As Integer, ByVal devicenum As Integer, ByVal touchid As Integer, ByVal touchtype As Integer, ByVal screenPosX As Integer, ByVal screenPosY As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' These WithId calls take their paths as plain Strings, so Declare Ansi converts them to the
    ''' system ANSI code page rather than to UTF-8 as the ...W wrappers do.
    ''' </summary>
    Public Declare Ansi Function AutoAddContentFromLocalNodeWithId Lib "PandorasAutomation.dll" (ByVal FullPath As String, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' Both the path and the folder name are ANSI-converted here, and the two ids follow them.
    ''' </summary>
    Public Declare Ansi Function AutoAddContentFromLocalNodeToFolderWithId Lib "PandorasAutomation.dll" (ByVal Fullpath As String, ByVal Foldername As String, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoAddContentFromLocalNodeToTreeItemWithId Lib "PandorasAutomation.dll" (ByVal fullPath As String, ByVal index As Integer, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoAddContentFolderFromLocalNodeWithId Lib "PandorasAutomation.dll" (ByVal FolderPath As String, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoAddContentFolderFromLocalNodeToFolderWithId Lib "PandorasAutomation.dll" (ByVal FolderPath As String, ByVal Foldername As String, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    Public Declare Ansi Function AutoAddContentFolderFromLocalNodeToTreeItemWithId Lib "PandorasAutomation.dll" (ByVal folderPath As String, ByVal index As Integer, ByVal Folder As Integer, ByVal File As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    ''' <summary>
    ''' The project path is ANSI-converted, and the two ids are Integers.
    ''' </summary>
    Public Declare Ansi Function AutoSetContentId Lib "PandorasAutomation.dll" (ByVal pProjectPath As String, ByVal folder As Integer, ByVal file As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

    ''' <summary>
    ''' Four Integers, passed as given.
    ''' </summary>
    Public Declare Ansi Function AutoSetSiteDmxAddressById Lib "PandorasAutomation.dll" (ByVal Site As Integer, ByVal Channel As Integer, ByVal Subnet As Integer, ByVal Universe As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean

End Module
