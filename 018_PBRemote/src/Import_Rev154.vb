''' <summary>
''' Rebuilds the device list and the page selector from an older layout file whose revision line the
''' caller has already read. Each record becomes a new ControlItem stored in Main.ControlCol, with
''' its address added to Main.IPcollection, both keyed by IP, while its page name feeds the page
''' combo box. A trailing page list then adds pages no device uses, and the box always ends with one
''' entry selected.
''' </summary>
Module Import_Rev154

    Public Sub ImportRev154(ByRef lfile As System.IO.StreamReader)
        Dim number As Integer
        Dim ip As String
        Dim name As String
        Dim page As String
        Dim coordX As Integer
        Dim coordY As Integer
        Dim type As String
        Dim currentControl As ControlItem
        Dim pagesNumber As Integer
        Dim currentPage As String

        ' Holds the record count minus one, so the inclusive loop below runs number + 1 times; 1
        ' means two records of ten lines each.
        number = lfile.ReadLine

        Main.PagesToolStripComboBox.Items.Clear()

        For a = 0 To number
            ip = lfile.ReadLine
            name = lfile.ReadLine
            page = lfile.ReadLine
            coordX = lfile.ReadLine
            coordY = lfile.ReadLine
            type = lfile.ReadLine

            If page IsNot Nothing AndAlso Not Main.PagesToolStripComboBox.Items.Contains(page) Then Main.PagesToolStripComboBox.Items.Add(page)

            currentControl = New ControlItem
            currentControl.IP = ip
            currentControl.Name = name
            currentControl.Page = page
            currentControl.Location = New Point(coordX, coordY)
            currentControl.Selected = False
            ' A type string not listed here leaves Type at its default value.
            Select Case type
                Case "DualServer"
                    currentControl.Type = ControlItem.ItemTypes.DualServer

                Case "QuadServer"
                    currentControl.Type = ControlItem.ItemTypes.QuadServer

                Case "DualPlayer"
                    currentControl.Type = ControlItem.ItemTypes.DualPlayer

                Case "QuadPlayer"
                    currentControl.Type = ControlItem.ItemTypes.QuadPlayer

                Case "Workstation"
                    currentControl.Type = ControlItem.ItemTypes.Workstation

                Case "PC"
                    currentControl.Type = ControlItem.ItemTypes.PC

                Case "Laptop"
                    currentControl.Type = ControlItem.ItemTypes.Laptop

                Case "CompactPlayer"
                    currentControl.Type = ControlItem.ItemTypes.CompactPlayer

            End Select

            ' The four FTP lines are read before the end check, keeping the reader aligned with
            ' the ten-line record layout.
            currentControl.FtpRoot = lfile.ReadLine
            currentControl.FtpPort = lfile.ReadLine
            currentControl.FtpUser = lfile.ReadLine
            currentControl.FtpPassword = lfile.ReadLine

            ' ReadLine returns Nothing past the end of the file, which ends the import; a repeated
            ' IP keeps the first record read.
            If ip Is Nothing Then Exit For
            If Not Main.ControlCol.Contains(ip) Then Main.ControlCol.Add(currentControl, ip)
            If Not Main.IPcollection.Contains(ip) Then Main.IPcollection.Add(ip, ip)
        Next

        pagesNumber = lfile.ReadLine

        If pagesNumber > 0 Then
            For a = 0 To pagesNumber - 1
                currentPage = lfile.ReadLine
                If Not Main.PagesToolStripComboBox.Items.Contains(currentPage) Then Main.PagesToolStripComboBox.Items.Add(currentPage)
            Next
        End If

        ' Keeps SelectedIndex 0 valid when the file names no page at all.
        If Main.PagesToolStripComboBox.Items.Count = 0 Then Main.PagesToolStripComboBox.Items.Add("Default")
        Main.PagesToolStripComboBox.SelectedIndex = 0
    End Sub
End Module
