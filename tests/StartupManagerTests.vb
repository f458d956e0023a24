<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the StartupManager form as the program builds it, over values written to Mono's
''' registry. Every value a test writes is deleted again afterwards.
''' </summary>
Public Class StartupManagerTests
    Implements IDisposable

    ''' <summary>
    ''' The tests write to these relative paths under both HKLM and HKCU; WowRun sits under
    ''' WOW6432Node.
    ''' </summary>
    Const Run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Const RunOnce As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"
    Const WowRun As String = "Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' Holds the root, key path and value name of each value Add has written, so Dispose deletes
    ''' exactly those values and leaves the keys in place.
    ''' </summary>
    Dim added As New List(Of Tuple(Of RegistryKey, String, String))
    ''' <summary>
    ''' Set by Open; Row and Names read this form's list, so they must only be called after Open.
    ''' </summary>
    Dim form As StartupManager

    Sub New()
        ' xUnit builds a new instance for each test, so this runs before every test and makes sure
        ' the machine-wide Run key exists even when a test writes nothing under it.
        Registry.LocalMachine.CreateSubKey(Run).Close()
    End Sub

    ''' <summary>
    ''' CreateSubKey opens the key or creates it. The value is recorded only after SetValue returns,
    ''' so a failed write leaves nothing for Dispose to delete.
    ''' </summary>
    Sub Add(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As String)
        Using k As RegistryKey = root.CreateSubKey(path)
            k.SetValue(name, value)
        End Using
        added.Add(Tuple.Create(root, path, name))
    End Sub

    Function Exists(ByVal root As RegistryKey, ByVal path As String, ByVal name As String) As Boolean
        Using k As RegistryKey = root.OpenSubKey(path)
            ' A missing key gives Nothing from OpenSubKey, and AndAlso then skips GetValue, so the
            ' result is False instead of an exception.
            Return k IsNot Nothing AndAlso k.GetValue(name) IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' The list is already filled when Show returns, because tests read rows right after Open.
    ''' Values written later appear only after a refresh.
    ''' </summary>
    Function Open() As StartupManager
        form = New StartupManager
        form.Show()
        Return form
    End Function

    Function Row(ByVal name As String) As ListViewItem
        ' Matches on first-column text only and gives Nothing when no row matches, which tests use
        ' to check that a row is gone.
        Return form.lbStartup.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = name)
    End Function

    Function Names() As String()
        ' Keeps the displayed order, so the sorting tests can compare whole arrays.
        Return form.lbStartup.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        For Each a In added
            Using k As RegistryKey = a.Item1.OpenSubKey(a.Item2, True)
                ' The key is opened writable, and DeleteValue gets False, so a value the test
                ' already removed does not throw.
                If k IsNot Nothing Then k.DeleteValue(a.Item3, False)
            End Using
        Next
    End Sub

    <Fact>
    Sub Scan_ListsRunAndRunOnceValuesWithLabelsCommandsAndDetails()
        Add(Registry.LocalMachine, Run, "Adobe ARM", """C:\Program Files\Adobe\ARM.exe""")
        Add(Registry.LocalMachine, WowRun, "Adobe ARM", "C:\Other\ARM.exe")
        Add(Registry.LocalMachine, WowRun, "Sidebar", "sidebar.exe")
        Add(Registry.LocalMachine, RunOnce, "alcmtr", "alcmtr.exe")
        Add(Registry.CurrentUser, Run, "uTorrent", "ut.exe ""%1""")
        Add(Registry.CurrentUser, Run, "", "blank.exe")
        Open()

        Assert.Equal({"Item", "Type", "File"}, form.lbStartup.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray())
        ' HKLM rows come before HKCU rows, and Run rows before RunOnce rows. The WowRun value with
        ' an existing name adds no second row, and the empty value name is shown as "Unknown
        ' Item".
        Assert.Equal({"Adobe ARM", "Sidebar", "uTorrent", "Unknown Item", "alcmtr"}, Names())
        Assert.Equal({"Adobe ARM", "HKLM:Run", "C:\Program Files\Adobe\ARM.exe"}, Row("Adobe ARM").SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        Assert.Equal("The update manager for Adobe products such as Reader and Flash. Can be safely removed.", Row("Adobe ARM").Tag)
        ' A value under WowRun is still labelled HKLM:Run.
        Assert.Equal("HKLM:Run", Row("Sidebar").SubItems(1).Text)
        Assert.Equal("HKLM:RunOnce", Row("alcmtr").SubItems(1).Text)
        Assert.Equal("HKCU:Run", Row("uTorrent").SubItems(1).Text)
        ' Only the quote characters at the ends are dropped. The quoted path loses both quotes,
        ' but ut.exe "%1" loses only its last one.
        Assert.Equal("ut.exe ""%1", Row("uTorrent").SubItems(2).Text)
        Assert.Equal("blank.exe", Row("Unknown Item").SubItems(2).Text)
        Assert.Equal("Unknown Item.", Row("Unknown Item").Tag)
    End Sub

    <Fact>
    Sub RemoveItem_DeletesTheSelectedValueAndDropsTheRow()
        Add(Registry.CurrentUser, Run, "MyTool", "tool.exe")
        Add(Registry.LocalMachine, Run, "Other", "other.exe")
        Open()
        Row("MyTool").Selected = True
        form.RemoveItemToolStripMenuItem.PerformClick()

        Assert.False(Exists(Registry.CurrentUser, Run, "MyTool"))
        Assert.Equal({"Other"}, Names())
        ' Only the selected value is deleted; the other key's value stays.
        Assert.True(Exists(Registry.LocalMachine, Run, "Other"))
    End Sub

    <Fact>
    Sub TranslatedLabel_IsShownAndRemoveStillDeletesTheValue()
        Add(Registry.CurrentUser, RunOnce, "OneShot", "once.exe")
        Open()
        ' The label goes through translate_string, so this expects language.txt beside the test
        ' binary to map this label. Removal must still find the value although the shown label
        ' differs from the key name.
        Assert.Equal("HKCU:Einmalig", Row("OneShot").SubItems(1).Text)

        Row("OneShot").Selected = True
        ' strtRemove is a second remove command besides the menu item used in the test above.
        form.strtRemove.PerformClick()
        Assert.False(Exists(Registry.CurrentUser, RunOnce, "OneShot"))
        Assert.Null(Row("OneShot"))
    End Sub

    <Fact>
    Sub Refresh_PicksUpValuesAddedAfterTheFirstScan()
        Open()
        Add(Registry.LocalMachine, Run, "Late", "late.exe")
        ' The first scan ran before this value existed, so it has no row until a refresh.
        Assert.Null(Row("Late"))
        form.btnStartupRefresh.PerformClick()
        Assert.NotNull(Row("Late"))

        Add(Registry.CurrentUser, Run, "Later", "later.exe")
        form.RefreshListToolStripMenuItem.PerformClick()
        Assert.NotNull(Row("Later"))
    End Sub

    <Fact>
    Sub HighlightUnnecessary_ColoursExactlyTheRowsThatCanBeSafelyRemoved()
        Add(Registry.LocalMachine, Run, "Adobe ARM", "arm.exe")
        Add(Registry.LocalMachine, Run, "uTorrent", "ut.exe")
        Add(Registry.LocalMachine, Run, "MyTool", "tool.exe")
        Open()
        form.HighlightUnnecessaryToolStripMenuItem.PerformClick()

        ' Only the first name here has details ending in "Can be safely removed.", so only its row
        ' turns Aqua.
        Assert.Equal(Color.Aqua, Row("Adobe ARM").BackColor)
        Assert.NotEqual(Color.Aqua, Row("uTorrent").BackColor)
        Assert.NotEqual(Color.Aqua, Row("MyTool").BackColor)
    End Sub

    <Fact>
    Sub ContextMenu_WorksOnlyWithOneSelectedRow()
        Add(Registry.LocalMachine, Run, "MyTool", "tool.exe")
        Open()
        form.mnuStartup.Show(form.lbStartup, Point.Empty)
        ' With no row selected, the menu opens disabled.
        Assert.False(form.mnuStartup.Enabled)
        form.mnuStartup.Close()

        Row("MyTool").Selected = True
        form.mnuStartup.Show(form.lbStartup, Point.Empty)
        Assert.True(form.mnuStartup.Enabled)
        form.mnuStartup.Close()
    End Sub

    <Fact>
    Sub ShowDetails_FillsTheDetailsWindow()
        Add(Registry.LocalMachine, Run, "Adobe ARM", "arm.exe /x")
        Open()
        Row("Adobe ARM").Selected = True
        form.ShowDetailsToolStripMenuItem.PerformClick()

        ' Reads the default instance from My.Forms, which is the window the details command fills.
        Dim details As frmStartup = Global.StartupManager.My.MyProject.Forms.frmStartup
        Assert.True(details.Visible)
        Assert.Equal("Adobe ARM", details.Text)
        ' The item field holds the name, two spaces, then the type label in parentheses.
        Assert.Equal("Adobe ARM  (HKLM:Run)", details.txtItem.Text)
        Assert.Equal("arm.exe /x", details.txtLocation.Text)
        Assert.Equal("The update manager for Adobe products such as Reader and Flash. Can be safely removed.", details.txtDetails.Text)
        details.Close()
    End Sub

    <Fact>
    Sub ColumnClick_SortsAndASecondClickReverses()
        Add(Registry.CurrentUser, Run, "b", "3.exe")
        Add(Registry.CurrentUser, Run, "a", "2.exe")
        Add(Registry.CurrentUser, Run, "c", "1.exe")
        Open()
        ' Invokes the protected OnColumnClick method, so the list raises ColumnClick just as a
        ' header click would.
        Dim click = Sub(column As Integer) GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.lbStartup, {New ColumnClickEventArgs(column)})

        click(0)
        Assert.Equal({"a", "b", "c"}, Names())
        click(0)
        Assert.Equal({"c", "b", "a"}, Names())
        ' A new column gets a new ascending sorter by command text: 1.exe for c, 2.exe for a and
        ' 3.exe for b, so the order is c, a, b.
        click(2)
        Assert.Equal({"c", "a", "b"}, Names())
    End Sub

    <Fact>
    Sub DeleteJunkStartups_DeletesAndReturnsEveryJunkEntry()
        For Each name In {"Adobe ARM", "alcmtr", "ISUSPM", "uTorrent"}
            Add(Registry.LocalMachine, Run, name, name & ".exe")
        Next

        ' Called as a Shared member, with no form open.
        Dim removed As List(Of String) = StartupManager.DeleteJunkStartups()

        ' The return order is not tested, so it is sorted ordinally, which puts upper-case ISUSPM
        ' before lower-case alcmtr. uTorrent is not junk and stays.
        Assert.Equal({"Adobe ARM", "ISUSPM", "alcmtr"}, removed.OrderBy(Function(n) n, StringComparer.Ordinal).ToArray())
        Assert.False(Exists(Registry.LocalMachine, Run, "Adobe ARM"))
        Assert.False(Exists(Registry.LocalMachine, Run, "alcmtr"))
        Assert.False(Exists(Registry.LocalMachine, Run, "ISUSPM"))
        Assert.True(Exists(Registry.LocalMachine, Run, "uTorrent"))
    End Sub
End Class

Public Class StartupDataTests
    <Fact>
    Sub GetDetails_MatchesEachKindOfKey()
        Dim data As New StartupData
        ' Keys can be full task-file paths, shortcut file names or plain value names. An unmatched
        ' key gives "Unknown Item.", the same text the scan stores as Tag.
        Assert.Equal("This file is often associated with a trojan and should be removed", data.GetDetails("C:\Windows\Tasks\at1.job"))
        Assert.Equal("A component of the Google updater. Can be safely removed.", data.GetDetails("C:\Windows\System32\Tasks\GoogleUpdateTaskMachineUA"))
        Assert.Equal("Automatically starts Evernote software. Can be safely removed.", data.GetDetails("EvernoteTray.lnk"))
        Assert.Equal("Open desktop sticky notes that were present on shutdown.", data.GetDetails("RESTART_STICKY_NOTES"))
        Assert.Equal("Unknown Item.", data.GetDetails("NotListed"))
    End Sub
End Class
