<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartupManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbStartup = New System.Windows.Forms.ListView()
        Me.mnuStartup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HighlightUnnecessaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.strtRemove = New DevComponents.DotNetBar.ButtonX()
        Me.btnStartupRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.mnuStartup.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbStartup
        '
        Me.lbStartup.BackColor = System.Drawing.Color.White
        Me.lbStartup.ContextMenuStrip = Me.mnuStartup
        Me.lbStartup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbStartup.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStartup.ForeColor = System.Drawing.Color.Black
        Me.lbStartup.FullRowSelect = True
        Me.lbStartup.GridLines = True
        Me.lbStartup.HideSelection = False
        Me.lbStartup.Location = New System.Drawing.Point(0, 0)
        Me.lbStartup.MultiSelect = False
        Me.lbStartup.Name = "lbStartup"
        Me.lbStartup.Size = New System.Drawing.Size(589, 279)
        Me.lbStartup.TabIndex = 53
        Me.lbStartup.UseCompatibleStateImageBehavior = False
        Me.lbStartup.View = System.Windows.Forms.View.Details
        '
        'mnuStartup
        '
        Me.mnuStartup.DropShadowEnabled = False
        Me.mnuStartup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowDetailsToolStripMenuItem, Me.RemoveItemToolStripMenuItem, Me.ToolStripSeparator1, Me.RefreshListToolStripMenuItem, Me.SaveToFileToolStripMenuItem, Me.HighlightUnnecessaryToolStripMenuItem})
        Me.mnuStartup.Name = "mnuStartup"
        Me.mnuStartup.ShowImageMargin = False
        Me.mnuStartup.Size = New System.Drawing.Size(201, 142)
        '
        'ShowDetailsToolStripMenuItem
        '
        Me.ShowDetailsToolStripMenuItem.Name = "ShowDetailsToolStripMenuItem"
        Me.ShowDetailsToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ShowDetailsToolStripMenuItem.Text = "Show Details"
        '
        'RemoveItemToolStripMenuItem
        '
        Me.RemoveItemToolStripMenuItem.Name = "RemoveItemToolStripMenuItem"
        Me.RemoveItemToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.RemoveItemToolStripMenuItem.Text = "Remove Item"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(197, 6)
        '
        'RefreshListToolStripMenuItem
        '
        Me.RefreshListToolStripMenuItem.Name = "RefreshListToolStripMenuItem"
        Me.RefreshListToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.RefreshListToolStripMenuItem.Text = "Refresh List"
        '
        'SaveToFileToolStripMenuItem
        '
        Me.SaveToFileToolStripMenuItem.Name = "SaveToFileToolStripMenuItem"
        Me.SaveToFileToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.SaveToFileToolStripMenuItem.Text = "Save list to text file..."
        '
        'HighlightUnnecessaryToolStripMenuItem
        '
        Me.HighlightUnnecessaryToolStripMenuItem.Name = "HighlightUnnecessaryToolStripMenuItem"
        Me.HighlightUnnecessaryToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.HighlightUnnecessaryToolStripMenuItem.Text = "Highlight Unnecessary Items"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.Controls.Add(Me.SplitContainer4)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 279)
        Me.Panel10.MaximumSize = New System.Drawing.Size(0, 27)
        Me.Panel10.MinimumSize = New System.Drawing.Size(0, 27)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel10.Size = New System.Drawing.Size(589, 27)
        Me.Panel10.TabIndex = 52
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.Color.White
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(2, 3)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.strtRemove)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnStartupRefresh)
        Me.SplitContainer4.Size = New System.Drawing.Size(585, 21)
        Me.SplitContainer4.SplitterDistance = 292
        Me.SplitContainer4.TabIndex = 19
        '
        'strtRemove
        '
        Me.strtRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.strtRemove.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.strtRemove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.strtRemove.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.strtRemove.ImageTextSpacing = 2
        Me.strtRemove.Location = New System.Drawing.Point(0, 0)
        Me.strtRemove.Name = "strtRemove"
        Me.strtRemove.Size = New System.Drawing.Size(292, 21)
        Me.strtRemove.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.strtRemove.TabIndex = 17
        Me.strtRemove.Text = "Remove"
        '
        'btnStartupRefresh
        '
        Me.btnStartupRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStartupRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnStartupRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnStartupRefresh.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartupRefresh.ImageTextSpacing = 2
        Me.btnStartupRefresh.Location = New System.Drawing.Point(0, 0)
        Me.btnStartupRefresh.Name = "btnStartupRefresh"
        Me.btnStartupRefresh.Size = New System.Drawing.Size(289, 21)
        Me.btnStartupRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStartupRefresh.TabIndex = 18
        Me.btnStartupRefresh.Text = "Refresh"
        '
        'StartupManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(589, 306)
        Me.Controls.Add(Me.lbStartup)
        Me.Controls.Add(Me.Panel10)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "StartupManager"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "StartupManager"
        Me.mnuStartup.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbStartup As System.Windows.Forms.ListView
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents strtRemove As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnStartupRefresh As DevComponents.DotNetBar.ButtonX
    Friend WithEvents mnuStartup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighlightUnnecessaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
