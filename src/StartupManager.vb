' Lists the programs that start with Windows and lets the user remove them. The list is built from
' scheduled task files, the per-user and all-users Startup folders, and the Run and RunOnce
' registry keys, including their WOW6432Node variants. Each row holds a name, a translated type, a
' location or command, and a Tag with detail text from StartupData. Removal, details, highlighting
' and the shared DeleteJunkStartups all read those columns and that Tag back, so the scan has to
' fill them in first. DeleteStartup picks which key or folder to touch by matching the row's type
' text.
Imports Microsoft.Win32
Imports System_Ninja

Public Class StartupManager
    ''' <summary>
    ''' Three-element buffer for the Item, Type and File columns. Every scan and add_item overwrites
    ''' it before building a row.
    ''' </summary>
    Dim str(2) As String
    Dim itm As ListViewItem
    ''' <summary>
    ''' Looks up the detail text that goes into each row's Tag.
    ''' </summary>
    Dim recog As New StartupData

    Private Sub StartupManager_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Rebuilds the three column headers in the current language before the first scan fills
        ' the rows.
        lbStartup.Columns.Clear()
        lbStartup.Columns.Add(API.translate_string("Item"), 145, HorizontalAlignment.Left)
        lbStartup.Columns.Add(API.translate_string("Type"), 100, HorizontalAlignment.Left)
        lbStartup.Columns.Add(API.translate_string("File"), 240, HorizontalAlignment.Left)
        startup_items_scan()
    End Sub

    Sub startup_items_scan()
        Me.Cursor = Cursors.WaitCursor
        lbStartup.Items.Clear()

        'get list of windows backup scheduled tasks
        If IO.Directory.Exists("C:\Windows\Tasks") Then
            For Each t In My.Computer.FileSystem.GetFiles("C:\Windows\Tasks", FileIO.SearchOption.SearchTopLevelOnly)
                If IO.Path.GetExtension(t) = ".job" Then
                    ' Strips the 17-character prefix "C:\Windows\Tasks\" so only the file name
                    ' remains, e.g. "C:\Windows\Tasks\Backup.job" becomes "Backup.job".
                    str(0) = t.Remove(0, 17)
                    str(1) = API.translate_string("Scheduled Task")
                    str(2) = API.translate_string("Data not available")
                    itm = New ListViewItem(str)
                    itm.Tag = API.translate_string(recog.GetDetails(t))
                    lbStartup.Items.Add(itm)
                End If
            Next
        End If

        'check windows 8 directory also
        If IO.Directory.Exists("C:\Windows\System32\Tasks") Then
            ' Searches every subfolder, so nested tasks are listed too. Tasks under any
            ' "\Microsoft\" folder are skipped.
            For Each t In IO.Directory.GetFiles("C:\Windows\System32\Tasks", "*", IO.SearchOption.AllDirectories)
                If t.Contains("\Microsoft\") = False Then
                    ' Strips the 26-character prefix "C:\Windows\System32\Tasks\", keeping the
                    ' relative path. For example, "C:\Windows\System32\Tasks\Vendor\Update"
                    ' becomes "Vendor\Update". DeleteStartup later joins this same text back onto
                    ' the folder.
                    str(0) = t.Remove(0, 26)
                    str(1) = API.translate_string("Scheduled Task")
                    str(2) = API.translate_string("Data not available")
                    itm = New ListViewItem(str)
                    itm.Tag = API.translate_string(recog.GetDetails(t))
                    lbStartup.Items.Add(itm)
                End If
            Next
        End If

        'get USER directory startup items
        Dim dir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Windows\Start Menu\Programs\Startup"
        If IO.Directory.Exists(dir) Then
            For Each t In My.Computer.FileSystem.GetFiles(dir, FileIO.SearchOption.SearchTopLevelOnly)
                If Not t.EndsWith("desktop.ini") Then
                    ' Keeps only the file name, e.g. "App.lnk". That name is the row's Item text
                    ' and the key passed to GetDetails.
                    Dim fileName As String = t.Replace(dir & "\", "")
                    str(0) = fileName
                    str(1) = API.translate_string("User Startup")
                    If t.EndsWith(".lnk") Then str(2) = API.translate_string("Data not available")
                    itm = New ListViewItem(str)
                    itm.Tag = API.translate_string(recog.GetDetails(fileName))
                    lbStartup.Items.Add(itm)
                End If
            Next
        End If

        'get MACHINE directory startup items
        dir = "C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Startup"
        If IO.Directory.Exists(dir) Then
            For Each t In My.Computer.FileSystem.GetFiles(dir, FileIO.SearchOption.SearchTopLevelOnly)
                If Not t.EndsWith("desktop.ini") Then
                    Dim fileName As String = t.Replace(dir & "\", "")
                    str(0) = fileName
                    str(1) = API.translate_string("Common Startup")
                    str(2) = API.translate_string("Data not available")
                    itm = New ListViewItem(str)
                    itm.Tag = API.translate_string(recog.GetDetails(fileName))
                    lbStartup.Items.Add(itm)
                End If
            Next
        End If

        'get startup items in registry
        Dim rg As RegistryKey
        'Run keys
        rg = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        ' Each value name becomes the Item and its data becomes the File column. Surrounding
        ' quotes are trimmed, so "C:\App\app.exe" in quotes becomes C:\App\app.exe.
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKLM:Run", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next
        ' From here on, an error anywhere in this procedure continues with the next statement. A
        ' missing key (OpenSubKey gives Nothing) therefore only skips that key's loop, and the
        ' scan goes on.
        On Error Resume Next
        rg = Registry.LocalMachine.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Run")
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKLM:Run", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next

        On Error Resume Next
        rg = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKCU:Run", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next
        On Error Resume Next
        rg = Registry.CurrentUser.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Run", True)
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKCU:Run", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next

        'RunOnce keys
        On Error Resume Next
        rg = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\RunOnce")
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKLM:RunOnce", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next
        On Error Resume Next
        rg = Registry.LocalMachine.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\RunOnce")
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKLM:RunOnce", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next
        On Error Resume Next
        rg = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\RunOnce", True)
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKCU:RunOnce", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next
        On Error Resume Next
        rg = Registry.CurrentUser.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\RunOnce", True)
        For nv As Integer = 0 To UBound(rg.GetValueNames)
            add_item(rg.GetValueNames(nv), "HKCU:RunOnce", rg.GetValue(rg.GetValueNames(nv)).ToString().Trim(ControlChars.Quote))
        Next
        ' Restores the cursor that was set to the wait cursor at the start of the scan.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one registry entry as a row unless a row with the same Item text already exists. When
    ''' the same value name appears under several keys, only the first key scanned keeps the row.
    ''' For example, a name in both HKLM Run and WOW6432Node Run shows once as HKLM:Run.
    ''' </summary>
    Private Sub add_item(ByVal itemName As String, ByVal RunType As String, ByVal itemData As String)
        If Not item_already_exists(itemName) Then
            ' An empty or single-space name, such as a key's unnamed default value, is shown as
            ' "Unknown Item". The duplicate check and GetDetails still use the raw name.
            If itemName = "" Or itemName = " " Or itemName = Nothing Then
                str(0) = API.translate_string("Unknown Item")
            Else : str(0) = itemName
            End If
            str(1) = API.translate_string(RunType)
            str(2) = itemData
            itm = New ListViewItem(str)
            itm.Tag = API.translate_string(recog.GetDetails(itemName))
            lbStartup.Items.Add(itm)
        End If
    End Sub

    ''' <summary>
    ''' Compares against the first column of every current row, file and task rows included.
    ''' </summary>
    Private Function item_already_exists(ByVal item As String) As Boolean
        For Each itm As ListViewItem In lbStartup.Items
            If itm.SubItems(0).Text = item Then Return True
        Next
        Return False
    End Function

    'Removes selected StartupItem
    Private Sub strtRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles strtRemove.Click
        ' Deletes only the selected rows. A row leaves the list only when DeleteStartup recognises
        ' its type.
        For Each i As ListViewItem In lbStartup.Items
            Dim type As String = i.SubItems(1).Text
            Dim entry As String = i.SubItems(0).Text
            If i.Selected Then
                If DeleteStartup(type, entry) Then i.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches the row's translated type text against the same translated labels the scan wrote. It
    ''' returns True once a branch matches, and errors inside that branch are skipped by Resume
    ''' Next. Any unrecognised type returns False.
    ''' </summary>
    Private Function DeleteStartup(ByVal type As String, ByVal entry As String) As Boolean
        If type = API.translate_string("HKLM:Run") Or type = API.translate_string("HKCU:Run") Then
            'Run keys
            On Error Resume Next
            ' A Run entry is removed by name from all four Run keys, not just the one shown. This
            ' also covers same-named values that were left out of the list as duplicates.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(entry)
            My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(entry)
            My.Computer.Registry.LocalMachine.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(entry)
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(entry)
            Me.Cursor = Cursors.Default
            Return True
        ElseIf type = API.translate_string("HKLM:RunOnce") Or type = API.translate_string("HKCU:RunOnce") Then
            'RunOnce keys
            On Error Resume Next
            My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\RunOnce", True).DeleteValue(entry)
            My.Computer.Registry.LocalMachine.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\RunOnce", True).DeleteValue(entry)
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\RunOnce", True).DeleteValue(entry)
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\WOW6432Node\Microsoft\Windows\CurrentVersion\RunOnce", True).DeleteValue(entry)
            Me.Cursor = Cursors.Default
            Return True
        ElseIf type.StartsWith(API.translate_string("User Startup")) Or type.StartsWith(API.translate_string("Common Startup")) Then
            'Startup directory items
            On Error Resume Next
            ' The entry is the bare file name, so it is joined back onto the folder that matches
            ' its type.
            If type.StartsWith(API.translate_string("Common Startup")) Then
                My.Computer.FileSystem.DeleteFile("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Startup\" & entry)
            Else
                My.Computer.FileSystem.DeleteFile(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Windows\Start Menu\Programs\Startup\" & entry)
            End If
            Me.Cursor = Cursors.Default
            Return True
        ElseIf type.StartsWith(API.translate_string("Scheduled Task")) Then
            'Startup Task (windows backups) items
            On Error Resume Next
            ' The entry alone does not say which tasks folder it came from, so deletion is
            ' attempted in both.
            My.Computer.FileSystem.DeleteFile("C:\Windows\Tasks\" & entry)
            My.Computer.FileSystem.DeleteFile("C:\Windows\System32\Tasks\" & entry)
            Return True
        End If
        Return False
    End Function

    Private Sub btnStartupRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupRefresh.Click
        startup_items_scan()
        ' Resets the cursor after the rescan finishes.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RemoveItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveItemToolStripMenuItem.Click
        strtRemove.PerformClick()
    End Sub

    Private Sub RefreshListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshListToolStripMenuItem.Click
        startup_items_scan()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mnuStartup_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuStartup.Opening
        ' The context menu is usable only when exactly one row is selected. Otherwise it is
        ' disabled and made fully transparent.
        If lbStartup.SelectedItems.Count = 1 Then
            mnuStartup.Enabled = True
            mnuStartup.Opacity = 100
        Else
            mnuStartup.Enabled = False
            mnuStartup.Opacity = 0
        End If
    End Sub

    Private Sub SaveToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToFileToolStripMenuItem.Click
        API.save_listview_to_log(lbStartup)
    End Sub

    Private Sub ShowDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDetailsToolStripMenuItem.Click
        For Each i As ListViewItem In lbStartup.Items
            Try
                If i.Selected Then
                    Dim item As String = i.SubItems(0).Text & "  (" & i.SubItems(1).Text & ")"
                    Dim location As String = i.SubItems(2).Text
                    ' A row whose Tag is Nothing throws here. The handler below shows an error
                    ' message and drops that row from the list.
                    Dim details As String = i.Tag.ToString
                    ' Passes the item with its type in brackets, the File column, the Tag detail
                    ' text and the bare item name.
                    frmStartup.populate(item, location, details, i.SubItems(0).Text)
                End If
            Catch ex As NullReferenceException
                MessageBox.Show(API.translate_string("System Ninja could not access data associated with this startup item."), API.translate_string("Null Reference Error Encountered"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                i.Remove()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds a form instance that is never shown, so its Load handler does not run, and calls the
    ''' scan on it directly. Every row whose Tag ends with the translated removable phrase is passed
    ''' to DeleteStartup, and its name is added to the returned list.
    ''' </summary>
    Public Shared Function DeleteJunkStartups() As List(Of String)
        Dim sm As New StartupManager
        sm.startup_items_scan()
        Dim removed_startups As New List(Of String)
        ' Iterates over an array copy of the rows, so removing a row does not disturb the loop.
        For Each i As ListViewItem In sm.lbStartup.Items.Cast(Of ListViewItem).ToArray()
            Dim type As String = i.SubItems(1).Text
            Dim entry As String = i.SubItems(0).Text
            If i.Tag.ToString.EndsWith(API.translate_string("Can be safely removed.")) Then
                If sm.DeleteStartup(type, entry) Then i.Remove()
                removed_startups.Add(entry)
            End If
        Next
        ' Disposes the hidden form once its list has been processed.
        sm.Dispose()
        Return removed_startups
    End Function

    Private Sub lbStartup_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lbStartup.ColumnClick
        ' Sorting is delegated to API.sort_plugin_listview using the clicked column.
        API.sort_plugin_listview(lbStartup, e)
    End Sub

    Private Sub HighlightUnnecessaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighlightUnnecessaryToolStripMenuItem.Click
        For Each i As ListViewItem In lbStartup.Items
            ' Uses the same translated ending as DeleteJunkStartups to colour the rows it would
            ' remove.
            If i.Tag.ToString.EndsWith(API.translate_string("Can be safely removed.")) Then i.BackColor = Color.Aqua
        Next
    End Sub
End Class
