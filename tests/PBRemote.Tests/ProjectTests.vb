Imports PB_Remote

<Collection("PB Remote")>
Public Class ProjectTests
    ''' <summary>
    ''' The same RemoteApp instance is shared by every class in the "PB Remote" collection, so items
    ''' and settings left by one test stay for the next. That is why each test uses IPs of its own
    ''' and guards its additions.
    ''' </summary>
    Private ReadOnly app As RemoteApp

    Public Sub New(a As RemoteApp)
        app = a
    End Sub

    Private Function Item(ip As String) As ControlItem
        ' Runs on the UI thread and gives Nothing when no item is keyed by that IP, so tests can
        ' assert that an item is gone with Assert.Null.
        Return app.Run(Function() If(app.Form.ControlCol.Contains(ip), CType(app.Form.ControlCol(ip), ControlItem), Nothing))
    End Function

    Private Sub SelectOnly(ip As String)
        app.Run(Sub()
                    For Each c As ControlItem In app.Form.ControlCol
                        ' Leaves exactly the items whose IP equals ip selected; called with "" it
                        ' clears the selection of every item that has a non-empty IP.
                        c.Selected = c.IP = ip
                    Next
                End Sub)
    End Sub

    <Fact>
    Public Sub PagesAndSystemsAreEdited()
        Dim m = app.Form
        app.Dialogs(Sub() m.CreatePageToolStripMenuItem.PerformClick(), answer:=Sub(f)
                                                                                    CType(f, CreatePageDialog).txtName.Text = "Hall 2"
                                                                                    CType(f, CreatePageDialog).btnOK.PerformClick()
                                                                                End Sub)
        ' The new page becomes the current page of the combo box, and the item added next is
        ' expected to land on it.
        Assert.Equal("Hall 2", app.Run(Function() m.PagesToolStripComboBox.Text))
        ' Clears any selection left from earlier tests before the Add menu item is used.
        SelectOnly("")
        app.Dialogs(Sub() m.AddToolStripMenuItem.PerformClick(), answer:=Sub(f)
                                                                             Dim d = CType(f, NewConnectionDialog)
                                                                             d.txtIP.Text = "127.0.0.10" : d.txtName.Text = "Added" : d.cmbType.Text = "Laptop"
                                                                             d.btnUpdate.PerformClick()
                                                                         End Sub)
        ' The new item's Page is the current page "Hall 2", and the type typed as "Laptop" maps
        ' back to the same enum name.
        Assert.Equal({"Added", "Hall 2", "Laptop"}, {Item("127.0.0.10").Name, Item("127.0.0.10").Page, Item("127.0.0.10").Type.ToString()})
        app.Dialogs(Sub() m.RenamePageToolStripMenuItem.PerformClick(), answer:=Sub(f)
                                                                                    CType(f, EditPageDialog).txtName.Text = "Hall 3"
                                                                                    CType(f, EditPageDialog).btnOK.PerformClick()
                                                                                End Sub)
        ' Renaming the current page also moves the items on it, so the item's Page follows from
        ' "Hall 2" to "Hall 3".
        Assert.Equal("Hall 3", Item("127.0.0.10").Page)
        SelectOnly("127.0.0.10")
        ' Changing the IP in the edit dialog re-keys the item: the old key is gone and the item is
        ' found under the new one.
        app.Dialogs(Sub() m.EditToolStripMenuItem1.PerformClick(), answer:=Sub(f)
                                                                               Dim d = CType(f, EditConnectionItemDialog)
                                                                               d.txtIP.Text = "127.0.0.11" : d.txtName.Text = "Edited"
                                                                               d.btnUpdate.PerformClick()
                                                                           End Sub)
        Assert.Null(Item("127.0.0.10"))
        Assert.Equal("Edited", Item("127.0.0.11").Name)

        ' Move mode drags the item by the point where it was grabbed.
        app.Run(Sub()
                    m.MoveToolStripMenuItem.PerformClick()
                    Item("127.0.0.11").Location = New Point(100, 100)
                    ' Grabbed at (110,120) with the item at (100,100), the grab offset is (10,20).
                    ' Moving to (210,170) puts the item at (210-10,170-20) = (200,150).
                    app.Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 110, 120, 0))
                    app.Raise("OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 210, 170, 0))
                    ' Switches back to arrow mode so later mouse events don't move items.
                    m.ArrowToolStripMenuItem.PerformClick()
                End Sub)
        Assert.Equal(New Point(200, 150), Item("127.0.0.11").Location)
        Assert.True(Item("127.0.0.11").Selected)

        app.Dialogs(Sub() app.Raise("OnKeyUp", New KeyEventArgs(Keys.Delete)), DialogResult.No)
        Assert.NotNull(Item("127.0.0.11"))
        app.Dialogs(Sub() app.Raise("OnKeyUp", New KeyEventArgs(Keys.Delete)), DialogResult.Yes)
        Assert.Null(Item("127.0.0.11"))
        ' Deleting also drops the IP from the IP list combo box.
        Assert.DoesNotContain("127.0.0.11", app.Run(Function() m.toolcmbIPlist.Items.Cast(Of String)().ToList()))

        ' Added straight to the collection so the page holds an item the delete-page path must
        ' remove with it.
        app.Run(Sub() m.ControlCol.Add(New ControlItem With {.IP = "127.0.0.12", .Page = "Hall 3"}, "127.0.0.12"))
        app.Dialogs(Sub() m.DeletePageToolStripMenuItem.PerformClick(), DialogResult.Yes)
        ' Deleting the page removes both its name from the combo box and every item on it.
        Assert.DoesNotContain("Hall 3", app.Run(Function() m.PagesToolStripComboBox.Items.Cast(Of String)().ToList()))
        Assert.Null(Item("127.0.0.12"))
    End Sub

    <Fact>
    Public Sub ListAndSettingsAreKeptBetweenRuns()
        app.Run(Sub()
                    app.Form.lastIP = "127.0.0.13"
                    ' The guard keeps a later run on the shared fixture from adding the key a
                    ' second time.
                    If Not app.Form.ControlCol.Contains("127.0.0.14") Then app.Form.ControlCol.Add(New ControlItem With {.IP = "127.0.0.14", .Name = "Kept", .Page = "Default"}, "127.0.0.14")
                    app.Form.AutoScaleToolStripMenuItem.Checked = False
                    app.Form.AutoScaleToolStripMenuItem.PerformClick()
                End Sub)
        ' Close and Start reuse the fixture without deleting the saved files, so the new form must
        ' read back what the old one wrote on closing.
        app.Close()
        app.Start()
        Assert.Equal("127.0.0.13", app.Run(Function() app.Form.lastIP))
        Assert.Equal("Kept", Item("127.0.0.14").Name)
        Assert.True(app.Run(Function() app.Form.AutoScaleToolStripMenuItem.Checked))
    End Sub

    <Fact>
    Public Sub AdapterChoiceRebindsSenderAndReceiver()
        ' Choosing an adapter by its text rebinds networking, and the label then shows that
        ' adapter's address.
        app.Run(Sub() app.Form.AdapterToolStripComboBox.Text = "Loopback Adapter")
        Assert.Equal({"Loopback Adapter", "IP: 127.0.0.1"}, app.Run(Function() {app.Form.LocalAdapter, app.Form.lblIP.Text}))
        ' Listens on the port the sender targets. Lines collects every datagram until none comes
        ' for 300 ms.
        Using l As New Listener(49999)
            app.Run(Sub() app.Form.StartAllMasterToolStripMenuItem.PerformClick())
            Assert.Contains("(PBRemoting,PBStartMasterAll)", l.Lines())
        End Using
        Using u As New Net.Sockets.UdpClient()
            ' A reply packet sent to the receiver's port; its third field is the IP the form is
            ' expected to record.
            Dim b = Text.Encoding.ASCII.GetBytes("(PBRemoting,pb-d,127.0.0.15,,0.0.0.0,,a,b,True,None,GPU,True,Win8.1,1 GB,264)")
            u.Send(b, b.Length, "127.0.0.1", 49998)
        End Using
        ' The receiver handles the packet off the test thread, so the test gives it time before
        ' checking.
        Threading.Thread.Sleep(500)
        Assert.True(app.Run(Function() app.Form.DalneLioIPCol.Contains("127.0.0.15")))
        ' Puts the adapter back to the default so later tests on the shared form see normal
        ' binding.
        app.Run(Sub() app.Form.AdapterToolStripComboBox.Text = "Any(System Selects)")
    End Sub

    <Fact>
    Public Sub DmxAddressAndSaveProjectReachTheAutomationLibrary()
        ' The automation library writes one line per call to the file named by PB_STUB_LOG. The
        ' file is deleted first so only this test's calls are read.
        Dim log = IO.Path.Combine(IO.Path.GetTempPath(), "pbremote-automation.log")
        IO.File.Delete(log)
        Environment.SetEnvironmentVariable("PB_STUB_LOG", log)
        app.Run(Sub()
                    If Not app.Form.ControlCol.Contains("127.0.0.16") Then app.Form.ControlCol.Add(New ControlItem With {.IP = "127.0.0.16", .Page = "Default"}, "127.0.0.16")
                End Sub)
        SelectOnly("127.0.0.16")
        ' Closed without OK, the dialog sends nothing.
        app.Dialogs(Sub() app.Form.SetDMXStartAdressToolStripMenuItem.PerformClick(), answer:=Sub(f) f.Close())
        app.Dialogs(Sub() app.Form.SetDMXStartAdressToolStripMenuItem.PerformClick(), answer:=Sub(f)
                                                                                                  Dim d = CType(f, SetupDmxStartDialog)
                                                                                                  ' Channel 10 is expected to reach the library as 9
                                                                                                  ' in the logged call below, with subnet 2 and
                                                                                                  ' universe 3 passed as entered.
                                                                                                  d.numChannel.Value = 10 : d.numSubnet.Value = 2 : d.numUniverse.Value = 3
                                                                                                  d.btnOK.PerformClick()
                                                                                              End Sub)
        ' Saving the project opens its own session: initialize, save, uninitialize.
        app.Run(Sub() app.Form.SaveProjectToolStripMenuItem.PerformClick())
        ' Cleared so calls made by later tests are not logged.
        Environment.SetEnvironmentVariable("PB_STUB_LOG", Nothing)
        ' Drops the repeated connection polls and keeps only the call name. Arguments are kept
        ' only for the AutoInit and AutoSetSite calls, so the comparison doesn't depend on other
        ' arguments.
        Dim calls = IO.File.ReadAllLines(log).Where(Function(s) s <> "AutoGetIsConnected").Select(Function(s) s.Split(" "c)(0) & If(s.StartsWith("AutoSetSite") OrElse s.StartsWith("AutoInit"), s.Substring(s.IndexOf(" "c)), "")).ToArray()
        ' The DMX dialog's session also saves the project before closing; the second session comes
        ' from the Save Project menu item.
        Assert.Equal({"AutoInitializeTCP 127.0.0.16 11259375 0", "AutoSetSiteDmxAddressById 1 9 2 3", "AutoSaveProject", "AutoUnInitialize",
                      "AutoInitializeTCP 127.0.0.16 11259375 0", "AutoSaveProject", "AutoUnInitialize"}, calls)
    End Sub
End Class
