''' <summary>
''' Creates or edits a ControlItem keyed by the IP text, in Main's IPcollection and ControlCol. On
''' OK, an IP not yet in IPcollection is added there, and a new item placed at itemlocation is added
''' to ControlCol if it lacks that key; then Main's IP list refreshes. A known IP edits the existing
''' item in place, or adds a new one if ControlCol lacks it, and then Main repaints. A "Custom" type
''' reads customImage, which only btnFileBrowser_Click fills, so a file must be loaded before OK.
''' Load copies Main's page choices, and Shown and type changes enable the file controls only for
''' "Custom".
''' </summary>
Public Class NewConnectionDialog
    ''' <summary>
    ''' The caller sets this before showing the dialog. It is copied only into newly created items,
    ''' so editing an existing item never moves it.
    ''' </summary>
    Public itemlocation As Point
    ''' <summary>
    ''' Holds a Bitmap copy made by the file browser. It stays Nothing until an image loads, and a
    ''' failed load keeps the previous image.
    ''' </summary>
    Public customImage As Image

    ''' <summary>
    ''' Closes without touching Main's collections.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Any exception is shown in a message, and the dialog still closes below.
        Try
            ' IPcollection uses the IP as both value and key, so adding a duplicate key would
            ' throw. This Contains check is what prevents that.
            If Not Main.IPcollection.Contains(txtIP.Text) Then
                Main.IPcollection.Add(txtIP.Text, txtIP.Text)
                ' If ControlCol already holds this key, no item is built or changed, and only the
                ' IP list refresh below runs.
                If Not Main.ControlCol.Contains(txtIP.Text) Then
                    Dim c As New ControlItem
                    c.IP = txtIP.Text
                    c.Name = txtName.Text
                    c.Page = cmbPages.Text
                    c.FtpRoot = txtFtpRoot.Text
                    Dim port As Integer
                    ' If the text is not an integer, such as "21a" or an empty box, FtpPort is not
                    ' assigned here.
                    If integer.TryParse(txtFTPPort.Text, port) Then
                        c.FtpPort = port
                    End If
                    c.FtpUser = txtFtpUser.Text
                    c.FtpPassword = txtFtpPassword.Text
                    c.Location = Me.itemlocation
                    Select cmbType.Text
                        ' Matching is exact and case-sensitive. Text that matches no Case leaves
                        ' Type unassigned by this method.
                        Case "Dual Server" : c.Type = ControlItem.ItemTypes.DualServer
                        Case "Quad Server" : c.Type = ControlItem.ItemTypes.QuadServer
                        Case "Dual Player" : c.Type = ControlItem.ItemTypes.DualPlayer
                        Case "Quad Player" : c.Type = ControlItem.ItemTypes.QuadPlayer
                        Case "Workstation" : c.Type = ControlItem.ItemTypes.Workstation
                        Case "PC" : c.Type = ControlItem.ItemTypes.PC
                        Case "Laptop" : c.Type = ControlItem.ItemTypes.Laptop
                        Case "Compact Player" : c.Type = ControlItem.ItemTypes.CompactPlayer
                        Case "Custom"
                            c.Type = ControlItem.ItemTypes.Custom
                            c.TypeCustomFile = txtFile.Text

                            ' Copies customImage into a new Bitmap, so customImage must already be
                            ' loaded through the file browser. If it is Nothing this throws, the
                            ' Catch ends the click, and no ControlItem is added even though
                            ' the IP is already in IPcollection.
                            c.TypeImage = New Bitmap(Me.customImage)
                    End Select
                    ' The IP is the key, so the edit branch below finds this same item by IP.
                    Main.ControlCol.Add(c, txtIP.Text)

                End If

                ' This refresh runs only for a new IP. The edit branch calls Main.Invalidate
                ' instead.
                Main.UpdateIPLIst()
            Else
                ' Known IP with an existing item: fields are overwritten in place, and Location is
                ' left unchanged.
                If Main.ControlCol.Contains(txtIP.Text) Then
                    ' Each line looks the item up again by key. All of them reach the same object,
                    ' so the order of these assignments does not matter.
                    CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Name = txtName.Text
                    CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Page = cmbPages.Text
                    CType(Main.ControlCol.Item(txtIP.Text), ControlItem).FtpRoot = txtFtpRoot.Text
                    Dim port As Integer
                    If integer.TryParse(txtFTPPort.Text, port) Then
                        CType(Main.ControlCol.Item(txtIP.Text), ControlItem).FtpPort = port
                    End If
                    CType(Main.ControlCol.Item(txtIP.Text), ControlItem).FtpUser = txtFtpUser.Text
                    CType(Main.ControlCol.Item(txtIP.Text), ControlItem).FtpPassword = txtFtpPassword.Text

                    Select cmbType.Text
                        Case "Dual Server" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.DualServer
                        Case "Quad Server" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.QuadServer
                        Case "Dual Player" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.DualPlayer
                        Case "Quad Player" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.QuadPlayer
                        Case "Workstation" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.Workstation
                        Case "PC" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.PC
                        Case "Laptop" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.Laptop
                        Case "Compact Player" : CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.CompactPlayer

                        Case "Custom"
                            CType(Main.ControlCol.Item(txtIP.Text), ControlItem).Type = ControlItem.ItemTypes.Custom
                            CType(Main.ControlCol.Item(txtIP.Text), ControlItem).TypeCustomFile = txtFile.Text
                            ' If customImage is Nothing, Type and TypeCustomFile above are already
                            ' set when this throws, so the item is left half-updated.
                            CType(Main.ControlCol.Item(txtIP.Text), ControlItem).TypeImage = New Bitmap(Me.customImage)


                    End Select

                Else
                    ' The IP is already in IPcollection but has no item. A new item is added to
                    ' ControlCol only, and IPcollection is not touched.
                    Dim c As New ControlItem
                    c.IP = txtIP.Text
                    c.Name = txtName.Text
                    c.Page = cmbPages.Text
                    c.FtpRoot = txtFtpRoot.Text
                    ' IsNumeric accepts more than plain integers, and CInt rounds fractions. A
                    ' value too large for Integer makes CInt throw, which the Catch reports.
                    If IsNumeric(txtFTPPort.Text) Then
                        c.FtpPort = CInt(txtFTPPort.Text)
                    End If
                    c.FtpUser = txtFtpUser.Text
                    c.FtpPassword = txtFtpPassword.Text
                    c.Location = Me.itemlocation
                    Select cmbType.Text
                        Case "Dual Server" : c.Type = ControlItem.ItemTypes.DualServer
                        Case "Quad Server" : c.Type = ControlItem.ItemTypes.QuadServer
                        Case "Dual Player" : c.Type = ControlItem.ItemTypes.DualPlayer
                        Case "Quad Player" : c.Type = ControlItem.ItemTypes.QuadPlayer
                        Case "Workstation" : c.Type = ControlItem.ItemTypes.Workstation
                        Case "PC" : c.Type = ControlItem.ItemTypes.PC
                        Case "Laptop" : c.Type = ControlItem.ItemTypes.Laptop
                        Case "Compact Player" : c.Type = ControlItem.ItemTypes.CompactPlayer
                        Case "Custom"
                            c.Type = ControlItem.ItemTypes.Custom
                            c.TypeCustomFile = txtFile.Text

                            ' Unlike the other two branches, this stores the dialog's own Image
                            ' object rather than a copy. A Nothing image does not throw here and
                            ' leaves TypeImage as Nothing.
                            c.TypeImage = customImage
                    End Select
                    Main.ControlCol.Add(c, txtIP.Text)

                End If
                ' Requests a repaint of Main, so an added or edited item is drawn.
                Main.Invalidate()
            End If
        Catch ex As Exception
            Sellaza.Tools.Ui.MsgBox.Show(ex.Message)
        End Try
        Me.Close()
    End Sub

    Private Sub NewConnectionItem_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each entry is cast to String, so a non-string entry in Main's combo would throw
        ' InvalidCastException.
        For Each s As String In Main.PagesToolStripComboBox.Items
            Me.cmbPages.Items.Add(s)
        Next

        ' Preselects the page Main is currently showing, so new items default to it.
        Me.cmbPages.Text = Main.PagesToolStripComboBox.Text

    End Sub


    Private Sub cmbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbType.SelectedIndexChanged

        UpdateCmbType()

    End Sub
    Private Sub UpdateCmbType()
        ' Exact text match: only "Custom" enables the file controls.
        If cmbType.Text = "Custom" Then
            txtFile.Enabled = True
            btnFileBrowser.Enabled = True

        Else
            txtFile.Enabled = False
            btnFileBrowser.Enabled = False
        End If
    End Sub
    Private Sub NewConnectionItem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown fires after Load, so the file controls start in the state that matches any preset
        ' type text.
        UpdateCmbType()
    End Sub

    Private Sub btnFileBrowser_Click(sender As System.Object, e As System.EventArgs) Handles btnFileBrowser.Click
        Dim ofd As New OpenFileDialog
        ' "All Files" comes first, so it is the filter the dialog opens with.
        ofd.Filter = "All Files (*.*)|*.*|Bitmap (*.bmp)|*.bmp|Jpeg (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The path is stored before loading, so a file that fails to load still leaves its
            ' path in txtFile.
            txtFile.Text = ofd.FileName
            Try
                ' Image.FromStream needs its stream open for the image's lifetime. Copying into a
                ' new Bitmap lets both Usings close and release the file.
                Using fs As New IO.FileStream(ofd.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                    Using img As Image = Image.FromStream(fs)
                        customImage = New Bitmap(img)
                    End Using
                End Using
            Catch ex As ArgumentException
                ' Only ArgumentException is caught, which Image.FromStream raises for data it
                ' cannot read as an image. Other errors, such as IOException, are not caught here.
                Sellaza.Tools.Ui.MsgBox.Show(ex.Message)
            End Try

        End If


    End Sub
End Class
