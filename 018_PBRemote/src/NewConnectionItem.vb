''' <summary>
''' Dialog form that collects a connection's IP, name, page, FTP settings and device type, and
''' stores the result in Main's IPcollection and ControlCol, both keyed by the raw IP text. On save,
''' an unknown IP is registered and gets a new ControlItem. A known IP either updates its existing
''' item in place or gets a new item if none exists. Load copies Main's page list into the form.
''' Shown and type changes enable the custom-file controls only for "Custom". The file browser
''' decodes an image into customImage, which the save handler copies onto Custom items; callers set
''' itemlocation before showing the dialog.
''' </summary>
Public Class NewConnectionItem

    ''' <summary>
    ''' Used as Location only when a new ControlItem is created; updates keep the item's existing
    ''' position. It stays at (0,0) if the caller never sets it.
    ''' </summary>
    Public itemlocation As Point
    ''' <summary>
    ''' Set only by the file browser and read only when the type is "Custom". It stays Nothing if no
    ''' image was chosen or decoding failed.
    ''' </summary>
    Public customImage As Image

    ''' <summary>
    ''' Closes without touching Main's collections.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Three paths, all keyed on txtIP.Text. A new IP is added to IPcollection, gets an item if
    ''' ControlCol lacks one, and then triggers UpdateIPLIst. A known IP with an item is edited in
    ''' place. A known IP without an item gets a new one. Only the two known-IP paths call
    ''' Main.Invalidate.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim thisItem As ControlItem
        Try
            ' The IP text is both key and value, so Contains tests by key.
            If Main.IPcollection.Contains(txtIP.Text) = False Then
                Main.IPcollection.Add(txtIP.Text, txtIP.Text)
                If Main.ControlCol.Contains(txtIP.Text) = False Then
                    thisItem = New ControlItem
                    With thisItem
                        .IP = txtIP.Text
                        .Name = txtName.Text
                        .Page = cmbPages.Text
                        .FtpRoot = txtFtpRoot.Text
                        ' "21" sets port 21, and "abc" leaves FtpPort unchanged. IsNumeric also
                        ' accepts "21.7", which CInt rounds to 22. A value beyond Integer range
                        ' makes CInt throw, which lands in the Catch below.
                        If IsNumeric(txtFTPPort.Text) Then
                            .FtpPort = CInt(txtFTPPort.Text)
                        End If
                        .FtpUser = txtFtpUser.Text
                        .FtpPassword = txtFtpPassword.Text
                        .Location = itemlocation
                        ' Matches the exact combo text; any other text leaves Type at the item's
                        ' default. Only "Custom" also sets the file name and image.
                        Select Case cmbType.Text
                            Case "Dual Server"
                                .Type = ControlItem.ItemTypes.DualServer
                            Case "Quad Server"
                                .Type = ControlItem.ItemTypes.QuadServer
                            Case "Dual Player"
                                .Type = ControlItem.ItemTypes.DualPlayer
                            Case "Quad Player"
                                .Type = ControlItem.ItemTypes.QuadPlayer
                            Case "Workstation"
                                .Type = ControlItem.ItemTypes.Workstation
                            Case "PC"
                                .Type = ControlItem.ItemTypes.PC
                            Case "Laptop"
                                .Type = ControlItem.ItemTypes.Laptop
                            Case "Compact Player"
                                .Type = ControlItem.ItemTypes.CompactPlayer
                            Case "Custom"
                                .Type = ControlItem.ItemTypes.Custom
                                .TypeCustomFile = txtFile.Text
                                .TypeImage = customImage
                        End Select
                    End With
                    ' Cannot collide on the key, because the Contains check above guards it.
                    Main.ControlCol.Add(thisItem, txtIP.Text)
                End If
                ' Refreshes Main's IP list; only this path adds a new IP.
                Main.UpdateIPLIst()
            Else
                If Main.ControlCol.Contains(txtIP.Text) = True Then
                    ' The stored object is modified directly, so no re-add is needed. IP and
                    ' Location are not reassigned.
                    With CType(Main.ControlCol(txtIP.Text), ControlItem)
                        .Name = txtName.Text
                        .Page = cmbPages.Text
                        .FtpRoot = txtFtpRoot.Text
                        If IsNumeric(txtFTPPort.Text) Then
                            .FtpPort = CInt(txtFTPPort.Text)
                        End If
                        .FtpUser = txtFtpUser.Text
                        .FtpPassword = txtFtpPassword.Text
                        Select Case cmbType.Text
                            Case "Dual Server"
                                .Type = ControlItem.ItemTypes.DualServer
                            Case "Quad Server"
                                .Type = ControlItem.ItemTypes.QuadServer
                            Case "Dual Player"
                                .Type = ControlItem.ItemTypes.DualPlayer
                            Case "Quad Player"
                                .Type = ControlItem.ItemTypes.QuadPlayer
                            Case "Workstation"
                                .Type = ControlItem.ItemTypes.Workstation
                            Case "PC"
                                .Type = ControlItem.ItemTypes.PC
                            Case "Laptop"
                                .Type = ControlItem.ItemTypes.Laptop
                            Case "Compact Player"
                                .Type = ControlItem.ItemTypes.CompactPlayer
                            Case "Custom"
                                .Type = ControlItem.ItemTypes.Custom
                                .TypeCustomFile = txtFile.Text
                                .TypeImage = customImage
                        End Select
                    End With
                Else
                    Dim con As ControlItem
                    con = New ControlItem
                    With con
                        .IP = txtIP.Text
                        .Name = txtName.Text
                        .Page = cmbPages.Text
                        .FtpRoot = txtFtpRoot.Text
                        If IsNumeric(txtFTPPort.Text) Then
                            .FtpPort = CInt(txtFTPPort.Text)
                        End If
                        .FtpUser = txtFtpUser.Text
                        .FtpPassword = txtFtpPassword.Text
                        .Location = itemlocation
                        Select Case cmbType.Text
                            Case "Dual Server"
                                .Type = ControlItem.ItemTypes.DualServer
                            Case "Quad Server"
                                .Type = ControlItem.ItemTypes.QuadServer
                            Case "Dual Player"
                                .Type = ControlItem.ItemTypes.DualPlayer
                            Case "Quad Player"
                                .Type = ControlItem.ItemTypes.QuadPlayer
                            Case "Workstation"
                                .Type = ControlItem.ItemTypes.Workstation
                            Case "PC"
                                .Type = ControlItem.ItemTypes.PC
                            Case "Laptop"
                                .Type = ControlItem.ItemTypes.Laptop
                            Case "Compact Player"
                                .Type = ControlItem.ItemTypes.CompactPlayer
                            Case "Custom"
                                .Type = ControlItem.ItemTypes.Custom
                                .TypeCustomFile = txtFile.Text
                                .TypeImage = customImage
                        End Select
                    End With
                    Main.ControlCol.Add(con, txtIP.Text)
                End If

                ' Requests a repaint so the changed or added item is redrawn.
                Main.Invalidate()
            End If
        Catch ex As Exception
            ' Shows the message only. Steps completed before the failure stay in place; for
            ' example, an IP already added to IPcollection is not removed.
            MessageBox.Show(ex.Message)
        End Try

        ' The dialog closes whether or not the update succeeded; the Catch above shows the error.
        Me.Close()
    End Sub

    Private Sub NewConnectionItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ipStr As String

        ' Each combo item is converted to String. The dialog then offers the same pages as Main
        ' and preselects Main's current page.
        For Each ipStr In Main.PagesToolStripComboBox.Items
            cmbPages.Items.Add(ipStr)
        Next
        cmbPages.Text = Main.PagesToolStripComboBox.Text
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        UpdateCmbType()
    End Sub

    ''' <summary>
    ''' Keeps the file box and browse button usable only while the type is "Custom".
    ''' </summary>
    Private Sub UpdateCmbType()
        If cmbType.Text = "Custom" Then
            txtFile.Enabled = True
            btnFileBrowser.Enabled = True
        Else
            txtFile.Enabled = False
            btnFileBrowser.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs after Load and after any values the caller preset, so the custom-file controls match
    ''' the initial type.
    ''' </summary>
    Private Sub NewConnectionItem_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        UpdateCmbType()
    End Sub

    Private Sub btnFileBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowser.Click
        Dim OFD As New OpenFileDialog
        Dim FS As IO.FileStream
        ' Filter index 1, the default, is "All Files"; the others narrow to one image extension
        ' each.
        OFD.Filter = "All Files (*.*)|*.*|Bitmap (*.bmp)|*.bmp|Jpeg (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif"
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFile.Text = OFD.FileName
            ' Opened read-only; the stream is closed in Finally on every path once the try block
            ' is reached.
            FS = New IO.FileStream(OFD.FileName, IO.FileMode.Open, IO.FileAccess.Read)
            Try
                Using img As Image = Image.FromStream(FS)
                    ' Copying into a new Bitmap gives an image that no longer depends on the
                    ' stream. That lets Using dispose the decoded image and Finally close the
                    ' file.
                    customImage = New Bitmap(img)
                End Using
            Catch ex As ArgumentException
                ' Non-image data makes FromStream throw ArgumentException. customImage then keeps
                ' its previous value, although txtFile already shows the new path.
                MessageBox.Show(ex.Message)
            Finally
                FS.Close()
            End Try
        End If
    End Sub

End Class
