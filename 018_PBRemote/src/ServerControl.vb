Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Rectangle
Imports System.Net
Imports System.Threading

''' <summary>
''' Discovered servers exist only as listServer rows, and every command handler reads its target
''' addresses from the selected rows' subitems. The column positions used here (1 and 3 for
''' addresses, 9 for the graphics field) must therefore match the order of fields in the status
''' replies.
''' </summary>
Public Class ServerControl

    Dim count As Integer = 0

    ''' <summary>
    ''' The Add-all button and the Add-to-view menu item are wired here because their handlers have
    ''' no Handles clause. InitializeComponent must run first so that both controls exist when the
    ''' handlers are attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler btnAddAlltoView.Click, AddressOf btnAddAlltoView_Click
        AddHandler AddToViewToolStripMenuItem.Click, AddressOf AddToViewToolStripMenuItem_Click
    End Sub

    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        ReScan()
    End Sub
    ''' <summary>
    ''' Disabling btnScan before starting tScan means the button cannot start another scan until
    ''' tScan_Tick re-enables it one timer interval later. The status request itself goes out at
    ''' once.
    ''' </summary>
    Public Sub ReScan()
        btnScan.Enabled = False
        tScan.Start()
        SendStatusRequest()
    End Sub
    ''' <summary>
    ''' Clearing the list first means it is rebuilt only from replies to this request, so servers
    ''' that stopped answering drop out. A failed send is swallowed, which leaves the list empty and
    ''' shows no message.
    ''' </summary>
    Private Sub SendStatusRequest()
        listServer.Items.Clear()
        Try
            UDPSender.UDPSendStatusRequest()
        Catch
        End Try
    End Sub

    Private Sub TimerTick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ServerControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres this form over Main. For example, with Main at X 100 and width 800, and this
        ' form 400 wide, X = 100 + 400 - 200 = 300; Y is worked out the same way. The / operator
        ' gives a Double, which is converted to Integer for the Point.
        Me.Location = New Point(Main.Location.X + Main.Size.Width / 2 - Me.Size.Width / 2, Main.Location.Y + Main.Size.Height / 2 - Me.Size.Height / 2)
        AddHandler UDPTimer.Tick, AddressOf TimerTick
        listServer.Items.Clear()

    End Sub

    ''' <summary>
    ''' Shown is raised only the first time the form is displayed, so the form asks for status as
    ''' soon as it becomes visible. Because closing only hides the form, a later Show does not send
    ''' a new request unless ReScan is called.
    ''' </summary>
    Private Sub ServerControl_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        SendStatusRequest()
    End Sub
    ''' <summary>
    ''' Takes one status reply as an array of strings, and info must really be a String() or the
    ''' assignment to fields fails at run time. Indexes 0 to 4 identify a server for the duplicate
    ''' check, index 8 is normalised, and the whole array becomes the row's columns in order, so at
    ''' least nine entries are needed.
    ''' </summary>
    Public Sub NewStatusInfo(ByVal sender As Object, ByVal info As Object)
        Console.WriteLine(info(1).ToString())
        ' fields refers to the same array as info, so the rewrite of index 8 below also changes
        ' the caller's array.
        Dim fields As String() = info
        Dim newfound As Boolean = True
        ' A reply matches an existing row only when all five leading columns have exactly equal
        ' text. A reply that differs in any of them, such as a changed address in column 1, adds a
        ' second row for that server.
        If listServer.Items.Count > 0 Then
            For Each item As ListViewItem In listServer.Items
                If item.SubItems(0).Text = fields(0) Then
                    If item.SubItems(1).Text = fields(1) Then
                        If item.SubItems(2).Text = fields(2) Then
                            If item.SubItems(3).Text = fields(3) Then
                                If item.SubItems(4).Text = fields(4) Then

                                    newfound = False
                                End If


                            End If
                        End If
                    End If
                End If
            Next

        End If
        ' Both Client W and Client F are shown as Client, and every other value at index 8 passes
        ' through unchanged. This rewrite runs only for rows that are being added.
        If newfound = True Then
            If fields(8) = "Client W" Then
                fields(8) = ("Client")
            End If
            If fields(8) = "Client F" Then
                fields(8) = ("Client")
            End If

            ' The ListViewItem(String()) constructor makes fields(0) the item text and the
            ' remaining entries its subitems, so array index n is the same as the SubItems(n) that
            ' the handlers below read.
            listServer.Items.Add(New ListViewItem(fields))
            listServer.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' A close by the user only hides the form, so this instance, its list and its handlers live
    ''' on for the next Show. Because the form is not disposed then, Load also runs only once.
    ''' </summary>
    Private Sub ServerControl_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Other close reasons, such as the application exiting or the owner form closing, are not
        ' cancelled, and the form then closes normally.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub StartMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartMasterToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    ' dummy serves only as a validity check: invalid text throws here, before
                    ' anything is sent.
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBStartMaster(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBStartMaster(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBStartMaster(IP2)
                Catch ex1 As Exception
                    MessageBox.Show("Start master could not be sent to " & IP1 & " or " & IP2 & ": " & ex1.Message, "Start Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Chooses the address in the same way as the start-master handler, but every failure is
    ''' ignored, so a row with no usable address gives no feedback.
    ''' </summary>
    Private Sub ResetMenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBResetMenu(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBResetMenu(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBResetMenu(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Uses the same column 1 then column 3 fallback as the handlers above, with one send per
    ''' selected row and failures ignored.
    ''' </summary>
    Private Sub StartTaskmanagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTaskmanagerToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBStartTaskManager(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBStartTaskManager(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBStartTaskManager(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Uses the same fallback pattern, sending once per selected row; failures are ignored.
    ''' </summary>
    Private Sub StartClientToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartClientToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBStartClient(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBStartClient(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBStartClient(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Uses the same fallback pattern, with failures ignored.
    ''' </summary>
    Private Sub ClosePBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClosePBToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBClose(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBClose(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBClose(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Each selected row gets its own OK/Cancel prompt naming the address picked by the usual
    ''' fallback, and Cancel skips only that row. If column 1 parses but its send throws after OK,
    ''' the outer Catch prompts again, this time for column 3.
    ''' </summary>
    Private Sub RebootToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebootToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    Dim result As DialogResult = MessageBox.Show("Please confirm to reboot " & IP1, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.OK Then UDPSender.UDPSendPBReboot(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        Dim result As DialogResult = MessageBox.Show("Please confirm to reboot " & IP2, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                        If result = Windows.Forms.DialogResult.OK Then UDPSender.UDPSendPBReboot(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    Dim result As DialogResult = MessageBox.Show("Please confirm to reboot " & IP2, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.OK Then UDPSender.UDPSendPBReboot(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next



    End Sub

    ''' <summary>
    ''' Mirrors the reboot handler: a confirmation per row, the same fallback, and possibly a second
    ''' prompt for column 3.
    ''' </summary>
    Private Sub ShutdownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutdownToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    Dim result As DialogResult = MessageBox.Show("Please confirm to shutdown " & IP1, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.OK Then UDPSender.UDPSendPBShutDown(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        Dim result As DialogResult = MessageBox.Show("Please confirm to shutdown " & IP2, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                        If result = Windows.Forms.DialogResult.OK Then UDPSender.UDPSendPBShutDown(IP2)
                    Catch ex As Exception

                    End Try
                End If

            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    Dim result As DialogResult = MessageBox.Show("Please confirm to shutdown " & IP2, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.OK Then UDPSender.UDPSendPBShutDown(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next

    End Sub

    Private Sub ConnectToIP1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToIP1ToolStripMenuItem.Click

        If listServer.SelectedItems.Count = 0 Then

        Else
            Dim IP1 As String = listServer.SelectedItems.Item(0).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(0).SubItems.Item(3).Text
            ' HostIP is set before any existing session is dropped. ConnectAsync runs only after
            ' the viewer has been made visible and laid out over Main at fixed offsets.
            Main.VNCViewer.HostIP = IP1

            If Main.VNCViewer.Connected Then Main.VNCViewer.Disconnect()

            Main.VNCViewer.Visible = True
            Main.VNCViewer.Location = New System.Drawing.Point(0, 25)
            Main.VNCViewer.Size = New System.Drawing.Size(Main.Width, Main.Height - 60)
            Main.VNCViewer.ConnectAsync()
            ' Both tempIP and lastIP on Main record the address that was just chosen.
            Main.tempIP = IP1
            Main.lastIP = IP1
        End If
    End Sub

    ''' <summary>
    ''' Works like the column 1 connect but targets column 3, and returns early when nothing is
    ''' selected.
    ''' </summary>
    Private Sub ConnectToIP2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToIP2ToolStripMenuItem.Click
        If listServer.SelectedItems.Count = 0 Then Exit Sub
        Dim IP1 As String = listServer.SelectedItems.Item(0).SubItems.Item(1).Text
        Dim IP2 As String = listServer.SelectedItems.Item(0).SubItems.Item(3).Text
        Main.VNCViewer.HostIP = IP2
        If Main.VNCViewer.Connected Then Main.VNCViewer.Disconnect()
        Main.VNCViewer.Visible = True
        Main.VNCViewer.Location = New System.Drawing.Point(0, 25)
        Main.VNCViewer.Size = New System.Drawing.Size(Main.Width, Main.Height - 60)
        Main.VNCViewer.ConnectAsync()
        Main.tempIP = IP2
        Main.lastIP = IP2
    End Sub

    Private Sub SetIP1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetIP1ToolStripMenuItem.Click

    End Sub

    Private Sub SetIP2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetIP2ToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' The resolution dialog is shown once for all selected rows. Only rows whose column 9 contains
    ''' the vendor text tested below are sent the command, and the others get a message and are
    ''' skipped. Contains is case-sensitive, so a differently cased spelling in column 9 is
    ''' rejected.
    ''' </summary>
    Private Sub SetOutput1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetOutput1ToolStripMenuItem.Click
        If GetResolution_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To listServer.SelectedItems.Count - 1
                If listServer.SelectedItems.Item(i).SubItems.Item(9).Text.Contains("NVIDIA") Then

                Else
                    MessageBox.Show("Graphic card not supported. NVidia Cards only.") : Continue For
                End If
                Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
                Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
                Try
                    If IP1 <> "0.0.0.0" Then
                        Dim dummy As IPAddress = IPAddress.Parse(IP1)

                        ' The command text joins the address, SetOut1 and the dialog's resolution
                        ' with commas, and is passed whole to UDPSendPB.
                        UDPSender.UDPSendPB(IP1 & ",SetOut1," & GetResolution_Dialog.resolution)
                    Else

                        ' This column 3 attempt has no inner Try, so its failure reaches the outer
                        ' Catch, which tries column 3 once more.
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPB(IP2 & ",SetOut1," & GetResolution_Dialog.resolution)
                    End If

                Catch ex As Exception
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPB(IP2 & ",SetOut1," & GetResolution_Dialog.resolution)
                    Catch ex1 As Exception

                    End Try
                End Try

            Next
        End If
        ' Runs whether or not the dialog returned OK. The list is emptied, then the UI thread
        ' sleeps for 2 seconds, during which the form does not respond, and a fresh status request
        ' refills the list.
        listServer.Items.Clear()
        Thread.Sleep(2000)
        SendStatusRequest()
    End Sub

    ''' <summary>
    ''' Same as Set Output 1, but with SetOut2 in the command, and the list is refreshed right away
    ''' with no pause.
    ''' </summary>
    Private Sub SetOutput2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetOutput2ToolStripMenuItem.Click
        If GetResolution_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To listServer.SelectedItems.Count - 1
                If listServer.SelectedItems.Item(i).SubItems.Item(9).Text.Contains("NVIDIA") Then

                Else
                    MessageBox.Show("Graphic card not supported. NVidia Cards only.") : Continue For
                End If
                Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
                Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
                Try
                    If IP1 <> "0.0.0.0" Then
                        Dim dummy As IPAddress = IPAddress.Parse(IP1)

                        UDPSender.UDPSendPB(IP1 & ",SetOut2," & GetResolution_Dialog.resolution)
                    Else

                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPB(IP2 & ",SetOut2," & GetResolution_Dialog.resolution)
                    End If
                Catch ex As Exception
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPB(IP2 & ",SetOut2," & GetResolution_Dialog.resolution)
                    Catch ex1 As Exception

                    End Try
                End Try

            Next
        End If
        listServer.Items.Clear()
        SendStatusRequest()
    End Sub

    ''' <summary>
    ''' Shows no dialog, and the DisableOut2 command carries only the address. It applies the same
    ''' graphics-field filter and refreshes the list afterwards.
    ''' </summary>
    Private Sub DeactivateOutput2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeactivateOutput2ToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            If listServer.SelectedItems.Item(i).SubItems.Item(9).Text.Contains("NVIDIA") Then

            Else
                MessageBox.Show("Graphic card not supported. NVidia Cards only.") : Continue For
            End If
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPB(IP1 & ",DisableOut2")
                Else

                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPB(IP2 & ",DisableOut2")
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPB(IP2 & ",DisableOut2")
                Catch ex1 As Exception

                End Try
            End Try

        Next
        listServer.Items.Clear()
        SendStatusRequest()
    End Sub

    Private Sub ServerControl_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Keeps the list filling the form within fixed margins and keeps the Add-all button
        ' right-aligned. For example, a 600 by 400 form gives a 568 by 323 list, and the button's
        ' left edge sits at 600 minus its width minus 21, while its Y stays the same.
        listServer.Size = New Drawing.Size(Me.Width - 32, Me.Height - 77)
        btnAddAlltoView.Location = New System.Drawing.Point(Me.Width - btnAddAlltoView.Width - 21, btnAddAlltoView.Location.Y)
    End Sub

    Private Sub listServer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listServer.ColumnClick
        ' Each click installs a new comparer for that column and sorts ascending, so clicking the
        ' same column again gives the same order rather than reversing it.
        Me.listServer.ListViewItemSorter = New ListViewItemComparer(e.Column)
        Me.listServer.Sort()
    End Sub
    ''' <summary>
    ''' Orders rows by the text of one column using String.Compare, which is a culture-aware text
    ''' comparison, so numbers sort as text and 10 comes before 9. The parameterless constructor
    ''' sorts on column 0.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class

    ''' <summary>
    ''' Uses the same column 1 then column 3 fallback, with failures ignored.
    ''' </summary>
    Private Sub ResetVNCServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetVNCServerToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBResetVNCServer(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBResetVNCServer(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBResetVNCServer(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Uses the same fallback pattern, with one send per selected row and failures ignored.
    ''' </summary>
    Private Sub StartFTPServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartFTPServerToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBStartFTPServer(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBStartFTPServer(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBStartFTPServer(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Uses the same fallback pattern, with failures ignored.
    ''' </summary>
    Private Sub StopFTPServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopFTPServerToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBStopFTPServer(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBStopFTPServer(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBStopFTPServer(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Uses the same fallback pattern, with failures ignored.
    ''' </summary>
    Private Sub ResetFTPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetFTPToolStripMenuItem.Click
        For i As Integer = 0 To listServer.SelectedItems.Count - 1
            Dim IP1 As String = listServer.SelectedItems.Item(i).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(i).SubItems.Item(3).Text
            Try
                If IP1 <> "0.0.0.0" Then
                    Dim dummy As IPAddress = IPAddress.Parse(IP1)

                    UDPSender.UDPSendPBResetFTPServer(IP1)
                Else
                    Try
                        Dim dummy As IPAddress = IPAddress.Parse(IP2)
                        UDPSender.UDPSendPBResetFTPServer(IP2)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Try
                    Dim dummy As IPAddress = IPAddress.Parse(IP2)
                    UDPSender.UDPSendPBResetFTPServer(IP2)
                Catch ex1 As Exception

                End Try
            End Try
        Next
    End Sub

    Private Sub listServer_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listServer.MouseDoubleClick
        If listServer.SelectedItems.Count = 0 Then

        Else
            Dim IP1 As String = listServer.SelectedItems.Item(0).SubItems.Item(1).Text
            Dim IP2 As String = listServer.SelectedItems.Item(0).SubItems.Item(3).Text
            Dim IPtoConnect As String = ""
            If IP1 = "0.0.0.0" Or IP1 = "" Then
                If IP2 = "0.0.0.0" Or IP2 = "" Then
                    Exit Sub
                Else
                    IPtoConnect = IP2
                End If

            Else
                IPtoConnect = IP1
            End If
            Main.VNCViewer.HostIP = IPtoConnect

            If Main.VNCViewer.Connected Then Main.VNCViewer.Disconnect()

            Main.VNCViewer.Visible = True
            Main.VNCViewer.Location = New System.Drawing.Point(0, 25)
            Main.VNCViewer.Size = New System.Drawing.Size(Main.Width, Main.Height - 60)
            Main.VNCViewer.ConnectAsync()
            Main.tempIP = IPtoConnect
            Main.lastIP = IPtoConnect
        End If
    End Sub

    Private Sub btnAddAlltoView_Click(sender As Object, e As EventArgs)
        ' Passes the whole list control to ServerControlForm.AddAllToView; this handler is wired
        ' in New.
        ServerControlForm.AddAllToView(listServer)
    End Sub

    Private Sub AddToViewToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Passes the list control itself, not a copy of its selection, to
        ' ServerControlForm.AddSelectedToView; this handler is wired in New.
        ServerControlForm.AddSelectedToView(listServer)
    End Sub

    ''' <summary>
    ''' Stopping the timer here makes it tick only once per ReScan, and re-enabling btnScan ends the
    ''' wait that ReScan started.
    ''' </summary>
    Private Sub tScan_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tScan.Tick
        tScan.Stop()
        btnScan.Enabled = True
    End Sub
End Class
