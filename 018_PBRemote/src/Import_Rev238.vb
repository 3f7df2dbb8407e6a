' Loads a saved layout of remote machines from an open text stream, one value per line, into
' Main's shared collections and the page combo box. After a leading count, each machine takes
' eleven lines: ip, name, page, x, y, type, custom image file, FTP root, port, user and password.
' A page count and the page names follow. Machines are keyed by ip in Main.ControlCol and
' Main.IPcollection, so for duplicates the first record stays.
Imports System.IO
Imports System.Drawing.Image

Module Import_Rev238

    Friend Sub ImportRev238(ByRef lfile As StreamReader)

        ' A non-numeric count line makes CType throw, and the exception leaves this method. The
        ' page list is then cleared, so pages are rebuilt only from this stream.
        Dim NumControls As Integer = CType(lfile.ReadLine, Integer)

        'delete alle pages
        Main.PagesToolStripComboBox.Items.Clear()


        ' The range is inclusive, so up to NumControls + 1 records are read. At end of stream, ip
        ' comes back Nothing and the loop ends after that record's lines are consumed.
        For i As Integer = 0 To NumControls
            Dim ip As String = lfile.ReadLine()
            Dim name As String = lfile.ReadLine()
            Dim page As String = lfile.ReadLine()
            Dim locx As Integer = CType(lfile.ReadLine, Integer)
            Dim locy As Integer = CType(lfile.ReadLine, Integer)
            Dim type As String = lfile.ReadLine()
            Dim customFile As String = lfile.ReadLine()

            'add page to cbx
            If page IsNot Nothing AndAlso Not Main.PagesToolStripComboBox.Items.Contains(page) Then
                Main.PagesToolStripComboBox.Items.Add(page)
            End If

            Dim lItem As New ControlItem
            lItem.IP = ip
            lItem.Name = name
            lItem.Page = page
            lItem.Location = New Point(locx, locy)
            lItem.Selected = False

            ' An unrecognised type string leaves the default PC.
            Select Case type
                Case "DualServer"
                    lItem.Type = ControlItem.ItemTypes.DualServer
                Case "QuadServer"
                    lItem.Type = ControlItem.ItemTypes.QuadServer
                Case "DualPlayer"
                    lItem.Type = ControlItem.ItemTypes.DualPlayer
                Case "QuadPlayer"
                    lItem.Type = ControlItem.ItemTypes.QuadPlayer
                Case "Workstation"
                    lItem.Type = ControlItem.ItemTypes.Workstation
                Case "PC"
                    lItem.Type = ControlItem.ItemTypes.PC
                Case "Laptop"
                    lItem.Type = ControlItem.ItemTypes.Laptop
                Case "CompactPlayer"
                    lItem.Type = ControlItem.ItemTypes.CompactPlayer
                Case "Custom"
                    lItem.Type = ControlItem.ItemTypes.Custom
                    lItem.TypeCustomFile = customFile

                    'in case the custom file was changed
                    Try
                        ' The image is copied into a new Bitmap so the stream can be closed. A
                        ' missing or unreadable file leaves TypeImage unset.
                        Using myFilestream As New FileStream(customFile, FileMode.Open, FileAccess.Read)
                            Using myImage As Image = Image.FromStream(myFilestream)
                                lItem.TypeImage = New Bitmap(myImage)
                            End Using
                        End Using
                    Catch ex As Exception
                    End Try

            End Select

            lItem.FtpRoot = lfile.ReadLine
            lItem.FtpPort = CType(lfile.ReadLine, Integer)
            lItem.FtpUser = lfile.ReadLine
            lItem.FtpPassword = lfile.ReadLine

            If ip Is Nothing Then
                Exit For
            End If
            If Not Main.ControlCol.Contains(ip) Then
                Main.ControlCol.Add(lItem, ip)
            End If
            If Not Main.IPcollection.Contains(ip) Then
                Main.IPcollection.Add(ip, ip)
            End If

        Next

        'check if there are more pages
        Dim NumPages As Integer = CType(lfile.ReadLine, Integer)

        If NumPages > 0 Then
            For i As Integer = 0 To NumPages - 1
                Dim pagename As String = lfile.ReadLine()

                'add page to cbx
                If Not Main.PagesToolStripComboBox.Items.Contains(pagename) Then
                    Main.PagesToolStripComboBox.Items.Add(pagename)
                End If
            Next
        End If

        ' Ensures at least one page exists, so that selecting index 0 cannot fail.
        If Main.PagesToolStripComboBox.Items.Count = 0 Then
            Main.PagesToolStripComboBox.Items.Add("Default")
        End If
        Main.PagesToolStripComboBox.SelectedIndex = 0

    End Sub

End Module
