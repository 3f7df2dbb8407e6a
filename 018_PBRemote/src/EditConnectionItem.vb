' Edits one connection entry, kept in Main.ControlCol under its IP address as the key. The load
' handler fills the page list from Main's toolbar combo box. Choosing a type turns the custom file
' controls on or off, and the browse button loads a picture into customImage. The update button
' calls UpdateItem, repaints Main and closes the form. The caller must set LastIP to the entry's
' current key first, because UpdateItem uses it to choose between re-keying the entry and editing
' it in place.
Imports PB_Remote.ControlItem
Imports System.IO

Public Class EditConnectionItem
    ''' <summary>
    ''' Key of the entry being edited. After a successful re-key it moves to the new IP, so a later
    ''' update counts as unchanged.
    ''' </summary>
    Public LastIP As String = ""
    ''' <summary>
    ''' Set only by the file browser and used as TypeImage for the Custom type. It stays Nothing if
    ''' no picture was loaded.
    ''' </summary>
    Public customImage As Image

    ''' <summary>
    ''' Closes without writing anything to the collection.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The entry is written before Main is invalidated, so the repaint shows the new data.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        UpdateItem()
        ' Refresh Screen
        Main.Invalidate()

        ' Close Window
        Me.Close()
    End Sub

    ''' <summary>
    ''' Collection keys cannot be renamed. A changed IP therefore builds a replacement item and adds
    ''' it under the new key, while an unchanged IP edits the stored object directly.
    ''' </summary>
    Private Sub UpdateItem()
        If (txtIP.Text <> LastIP) Then
            'Check if new IP is already used

            If (Main.ControlCol.Contains(txtIP.Text) = False) Then

                ' Runs only when the new IP is not already a key, so two entries never share an
                ' IP.
                Dim newItem As New ControlItem

                ' Add other information
                newItem.IP = txtIP.Text
                newItem.Name = txtName.Text
                newItem.Page = cmbPages.Text
                newItem.FtpRoot = txtFtpRoot.Text
                newItem.FtpUser = txtFtpUser.Text
                newItem.FtpPassword = txtFtpPassword.Text
                ' Non-numeric text such as "21a" is skipped, so FtpPort keeps its default from
                ' ControlItem.
                If (IsNumeric(txtFTPPort.Text) = True) Then
                    newItem.FtpPort = CInt(txtFTPPort.Text)
                End If

                ' Type
                Select Case cmbType.Text
                    ' The combo text must match a case exactly. Any other text leaves Type at its
                    ' default.
                    Case "Dual Server"
                        newItem.Type = ItemTypes.DualServer
                    Case "Quad Server"
                        newItem.Type = ItemTypes.QuadServer
                    Case "Dual Player"
                        newItem.Type = ItemTypes.DualPlayer
                    Case "Quad Player"
                        newItem.Type = ItemTypes.QuadPlayer
                    Case "Workstation"
                        newItem.Type = ItemTypes.Workstation
                    Case "PC"
                        newItem.Type = ItemTypes.PC
                    Case "Laptop"
                        newItem.Type = ItemTypes.Laptop
                    Case "Compact Player"
                        newItem.Type = ItemTypes.CompactPlayer
                    ' Only Custom stores the file path and the bitmap. Other types leave them
                    ' unset.
                    Case "Custom"
                        newItem.Type = ItemTypes.Custom
                        newItem.TypeCustomFile = txtFile.Text
                        newItem.TypeImage = CType(customImage, Bitmap)
                End Select
                ' Fields that the form does not show are copied from the entry under the old key,
                ' so the replacement keeps its position, selection and reported system details.
                newItem.Location = CType(Main.ControlCol(LastIP), ControlItem).Location
                newItem.OS_Name = CType(Main.ControlCol(LastIP), ControlItem).OS_Name
                newItem.Selected = CType(Main.ControlCol(LastIP), ControlItem).Selected
                newItem.Size = CType(Main.ControlCol(LastIP), ControlItem).Size
                newItem.SizeOnDisc = CType(Main.ControlCol(LastIP), ControlItem).SizeOnDisc
                newItem.PB_Mode = CType(Main.ControlCol(LastIP), ControlItem).PB_Mode
                newItem.GPU_Name = CType(Main.ControlCol(LastIP), ControlItem).GPU_Name

                ' The old entry is removed before the new one is added, so the device appears
                ' once, under its new IP.
                If (Main.ControlCol.Contains(LastIP)) Then
                    Main.ControlCol.Remove(LastIP)
                End If
                Main.ControlCol.Add(newItem, txtIP.Text)
                LastIP = txtIP.Text

            Else
                ' Nothing is changed, but btnUpdate still closes the form afterward.
                MessageBox.Show("IP is already in use!")
            End If
        Else
            'Nothing to save, if nothing changed since the object does still exist and we only need to update data.
            If (Main.ControlCol.Contains(txtIP.Text) = True) Then
                ' The IP is unchanged, so the stored object is edited in place and its other
                ' fields stay as they were. If the key is absent, nothing happens.
                CType(Main.ControlCol(txtIP.Text), ControlItem).Name = txtName.Text
                CType(Main.ControlCol(txtIP.Text), ControlItem).Page = cmbPages.Text
                CType(Main.ControlCol(txtIP.Text), ControlItem).FtpRoot = txtFtpRoot.Text
                CType(Main.ControlCol(txtIP.Text), ControlItem).FtpUser = txtFtpUser.Text
                CType(Main.ControlCol(txtIP.Text), ControlItem).FtpPassword = txtFtpPassword.Text
                ' Same port rule as for a new item: non-numeric text keeps the current port.
                If (IsNumeric(txtFTPPort.Text) = True) Then
                    CType(Main.ControlCol(txtIP.Text), ControlItem).FtpPort = CInt(txtFTPPort.Text)
                End If

                Select Case cmbType.Text
                    Case "Dual Server"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.DualServer
                    Case "Quad Server"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.QuadServer
                    Case "Dual Player"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.DualPlayer
                    Case "Quad Player"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.QuadPlayer
                    Case "Workstation"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.Workstation
                    Case "PC"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.PC
                    Case "Laptop"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.Laptop
                    Case "Compact Player"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.CompactPlayer
                    Case "Custom"
                        CType(Main.ControlCol(txtIP.Text), ControlItem).Type = ItemTypes.Custom
                        CType(Main.ControlCol(txtIP.Text), ControlItem).TypeCustomFile = txtFile.Text
                        CType(Main.ControlCol(txtIP.Text), ControlItem).TypeImage = CType(customImage, Bitmap)
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the page names from Main and preselects Main's current page.
    ''' </summary>
    Private Sub EditConnectionItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim item As String

        For Each item In Main.PagesToolStripComboBox.Items
            cmbPages.Items.Add(item)
        Next
        cmbPages.Text = Main.PagesToolStripComboBox.Text


    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        UpdateCmbType()
    End Sub

    ''' <summary>
    ''' Only the Custom type needs a picture file, so the file box and browse button are enabled
    ''' only for it.
    ''' </summary>
    Private Sub UpdateCmbType()
        If (cmbType.Text = "Custom") Then
            txtFile.Enabled = True
            btnFileBrowser.Enabled = True
        Else
            txtFile.Enabled = False
            btnFileBrowser.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the file controls to match a type that was chosen before the form appeared, since no
    ''' selection-change event has fired yet.
    ''' </summary>
    Private Sub NewConnectionItem_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        UpdateCmbType()
    End Sub

    Private Sub btnFileBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowser.Click
        Dim myOpen As New OpenFileDialog
        myOpen.Filter = "All Files (*.*)|*.*|Bitmap (*.bmp)|*.bmp|Jpeg (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif"

        If (myOpen.ShowDialog = Windows.Forms.DialogResult.OK) Then

            txtFile.Text = myOpen.FileName

            ' Image.FromStream needs its stream while the image is in use. Copying into a new
            ' Bitmap inside Using lets the stream close in Finally while customImage stays valid.
            Dim fs As New FileStream(myOpen.FileName, FileMode.Open, FileAccess.Read)
            Try
                Using img As Image = Image.FromStream(fs)
                    customImage = New Bitmap(img)
                End Using
            Catch ex As ArgumentException
                MessageBox.Show(ex.Message)
            Finally
                fs.Close()
            End Try

        End If
    End Sub

End Class
