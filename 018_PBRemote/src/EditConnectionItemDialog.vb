' Edits one entry of Main.ControlCol, the collection keyed by IP text, from the values in this
' form. LastIP holds the key of the entry being edited, and UpdateItem compares the IP box against
' it. If the IP changed, it builds a fresh ControlItem, carries over the fields the form doesn't
' show, and swaps it in under the new key. Otherwise it updates the stored item in place. The
' Custom type enables a file picker whose loaded image is attached to the item.
Imports Sellaza.Tools.Ui
Public Class EditConnectionItemDialog

    ''' <summary>
    ''' Key of the entry under edit in Main.ControlCol; it is advanced after a rekey so a second
    ''' Update in the same session finds the entry under its new IP.
    ''' </summary>
    Public LastIP As String = ""

    ''' <summary>
    ''' Copy of the image picked with the file browser; it stays Nothing until a file loads and is
    ''' given to the item only when the type is Custom.
    ''' </summary>
    Public customImage As Image

    ''' <summary>
    ''' Closes without touching the collection.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        UpdateItem()
        ' Main is redrawn so the changed name, type or image shows at once.
        Main.Invalidate()
        Me.Close()
    End Sub

    Private Sub UpdateItem()

        If txtIP.Text <> LastIP Then

            ' A new IP that is already a key is refused with a message and nothing changes, so two
            ' entries never share a key.
            If Not Main.ControlCol.Contains(txtIP.Text) Then

                Dim ctrlItem As ControlItem
                ctrlItem = New ControlItem()

                ctrlItem.IP = txtIP.Text
                ctrlItem.Name = txtName.Text
                ctrlItem.Page = cmbPages.Text
                ctrlItem.FtpRoot = txtFtpRoot.Text
                ctrlItem.FtpUser = txtFtpUser.Text
                ctrlItem.FtpPassword = txtFtpPassword.Text

                ' A non-numeric port is skipped, so the new item keeps ControlItem's own starting
                ' FtpPort rather than the old entry's port.
                If IsNumeric(txtFTPPort.Text) Then ctrlItem.FtpPort = txtFTPPort.Text

                ' Type text matching no case leaves Type as ControlItem starts it.
                Select Case (cmbType.Text)
                    Case "Dual Server"
                        ctrlItem.Type = ControlItem.ItemTypes.DualServer
                    Case "Quad Server"
                        ctrlItem.Type = ControlItem.ItemTypes.QuadServer
                    Case "Dual Player"
                        ctrlItem.Type = ControlItem.ItemTypes.DualPlayer
                    Case "Quad Player"
                        ctrlItem.Type = ControlItem.ItemTypes.QuadPlayer
                    Case "Workstation"
                        ctrlItem.Type = ControlItem.ItemTypes.Workstation
                    Case "PC"
                        ctrlItem.Type = ControlItem.ItemTypes.PC
                    Case "Laptop"
                        ctrlItem.Type = ControlItem.ItemTypes.Laptop
                    Case "Compact Player"
                        ctrlItem.Type = ControlItem.ItemTypes.CompactPlayer

                    Case "Custom"
                        ctrlItem.Type = ControlItem.ItemTypes.Custom
                        ' The file path and the image both come from this dialog.
                        ctrlItem.TypeCustomFile = txtFile.Text
                        ctrlItem.TypeImage = customImage

                End Select


                ' These values come from the old entry, not the form, so the renamed item keeps
                ' its place, size, selection and reported status; they must be read before the
                ' removal below.
                ctrlItem.Location = Main.ControlCol(LastIP).Location
                ctrlItem.OS_Name = Main.ControlCol(LastIP).OS_Name
                ctrlItem.Selected = Main.ControlCol(LastIP).Selected
                ctrlItem.Size = Main.ControlCol(LastIP).Size
                ctrlItem.SizeOnDisc = Main.ControlCol(LastIP).SizeOnDisc
                ctrlItem.PB_Mode = Main.ControlCol(LastIP).PB_Mode
                ctrlItem.GPU_Name = Main.ControlCol(LastIP).GPU_Name

                If Main.ControlCol.Contains(LastIP) Then Main.ControlCol.Remove(LastIP)

                ' The item is added under the new IP, which becomes its lookup key.
                Main.ControlCol.Add(ctrlItem, txtIP.Text)
                LastIP = txtIP.Text

            Else
                MsgBox.Show("IP is already in use!")
            End If

        Else

            ' Edits the stored object directly, so no rekeying is needed; an IP not in the
            ' collection changes nothing.
            If Main.ControlCol.Contains(txtIP.Text) Then
                Main.ControlCol(txtIP.Text).Name = txtName.Text
                Main.ControlCol(txtIP.Text).Page = cmbPages.Text
                Main.ControlCol(txtIP.Text).FtpRoot = txtFtpRoot.Text
                Main.ControlCol(txtIP.Text).FtpUser = txtFtpUser.Text
                Main.ControlCol(txtIP.Text).FtpPassword = txtFtpPassword.Text

                ' An invalid port leaves the existing port untouched.
                If IsNumeric(txtFTPPort.Text) Then Main.ControlCol(txtIP.Text).FtpPort = txtFTPPort.Text

                Select Case (cmbType.Text)
                    Case "Dual Server"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.DualServer
                    Case "Quad Server"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.QuadServer
                    Case "Dual Player"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.DualPlayer
                    Case "Quad Player"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.QuadPlayer
                    Case "Workstation"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.Workstation
                    Case "PC"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.PC
                    Case "Laptop"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.Laptop
                    Case "Compact Player"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.CompactPlayer

                    ' Choosing Custom without browsing stores whatever customImage holds, Nothing
                    ' if no file was loaded.
                    Case "Custom"
                        Main.ControlCol(txtIP.Text).Type = ControlItem.ItemTypes.Custom
                        Main.ControlCol(txtIP.Text).TypeCustomFile = txtFile.Text
                        Main.ControlCol(txtIP.Text).TypeImage = customImage

                End Select
            End If

        End If
    End Sub

    Private Sub EditConnectionItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The page list and current page mirror Main's toolbar combo.
        For Each page As String In Main.PagesToolStripComboBox.Items
            cmbPages.Items.Add(page)
        Next

        cmbPages.Text = Main.PagesToolStripComboBox.Text

    End Sub

    Private Sub cmbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbType.SelectedIndexChanged
        UpdateCmbType()
    End Sub

    ''' <summary>
    ''' The file box and browse button are usable only for the Custom type.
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
    ''' Runs once on showing so the file controls match the type already in the combo, not just
    ''' after a later selection change.
    ''' </summary>
    Private Sub NewConnectionItem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        UpdateCmbType()
    End Sub


    Private Sub btnFileBrowser_Click(sender As Object, e As EventArgs) Handles btnFileBrowser.Click
        Dim OpenFileDialog1 As New OpenFileDialog

        OpenFileDialog1.Filter = "All Files (*.*)|*.*|Bitmap (*.bmp)|*.bmp|Jpeg (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName

            ' The image is copied into a new Bitmap before the stream closes, because an image
            ' from FromStream needs its stream open; a non-image file raises ArgumentException,
            ' shows its message and leaves customImage as it was, and Finally closes the stream in
            ' both cases.
            Dim fs As New System.IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open, IO.FileAccess.Read)
            Try
                Using img As Image = Drawing.Image.FromStream(fs)
                    customImage = New Bitmap(img)
                End Using
            Catch ex As ArgumentException
                MsgBox.Show(ex.Message)
            Finally
                fs.Close()
            End Try

        End If
    End Sub
End Class
