Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArchiveBrowser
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
        Me.tbrMain = New System.Windows.Forms.ToolStrip
        Me.tbrMain_Rename = New System.Windows.Forms.ToolStripButton
        Me.tbrMain_Delete = New System.Windows.Forms.ToolStripButton
        Me.tbrMain_OpenContainingFolder = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrMain_Items = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrMain_Sort = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbrMain_Sort_Warning = New System.Windows.Forms.ToolStripMenuItem
        Me.tbrMain_Sort_Seperator = New System.Windows.Forms.ToolStripSeparator
        Me.tbrMain_Sort_ByName = New System.Windows.Forms.ToolStripMenuItem
        Me.tbrMain_Sort_Reverse = New System.Windows.Forms.ToolStripMenuItem
        Me.tbrMain_Seperator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrMain_Bookmark = New System.Windows.Forms.ToolStripButton
        Me.tbrMain_BookmarkFind = New System.Windows.Forms.ToolStripButton
        Me.tbrWebArchive = New System.Windows.Forms.ToolStrip
        Me.tbrWebArchive_DownloadPrevious = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrWebArchive_Reset = New System.Windows.Forms.ToolStripButton
        Me.tbrWebArchive_Current = New System.Windows.Forms.ToolStripLabel
        Me.lvwComics = New VellaZa.Suite.Controls.ListView
        Me.colComics_Name = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.tbrMain.SuspendLayout()
        Me.tbrWebArchive.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrMain
        '
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_Rename, Me.tbrMain_Delete, Me.tbrMain_OpenContainingFolder, Me.ToolStripSeparator1, Me.tbrMain_Items, Me.ToolStripSeparator3, Me.tbrMain_Sort, Me.tbrMain_Seperator3, Me.tbrMain_Bookmark, Me.tbrMain_BookmarkFind})
        Me.tbrMain.Location = New System.Drawing.Point(0, 0)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(273, 25)
        Me.tbrMain.TabIndex = 0
        Me.tbrMain.Text = "ToolStrip1"
        '
        'tbrMain_Rename
        '
        Me.tbrMain_Rename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_Rename.Enabled = False
        Me.tbrMain_Rename.Image = My.Resources.Resources.pencil
        Me.tbrMain_Rename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Rename.Name = "tbrMain_Rename"
        Me.tbrMain_Rename.Size = New System.Drawing.Size(23, 22)
        Me.tbrMain_Rename.Text = "Rename"
        Me.tbrMain_Rename.Visible = False
        '
        'tbrMain_Delete
        '
        Me.tbrMain_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_Delete.Enabled = False
        Me.tbrMain_Delete.Image = My.Resources.Resources.delete
        Me.tbrMain_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Delete.Name = "tbrMain_Delete"
        Me.tbrMain_Delete.Size = New System.Drawing.Size(23, 22)
        Me.tbrMain_Delete.Text = "Delete"
        Me.tbrMain_Delete.ToolTipText = "Delete [Shift+Delete]"
        '
        'tbrMain_OpenContainingFolder
        '
        Me.tbrMain_OpenContainingFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_OpenContainingFolder.Image = My.Resources.Resources.folder
        Me.tbrMain_OpenContainingFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_OpenContainingFolder.Name = "tbrMain_OpenContainingFolder"
        Me.tbrMain_OpenContainingFolder.Size = New System.Drawing.Size(23, 22)
        Me.tbrMain_OpenContainingFolder.Text = "Open Containing Folder [F3]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'tbrMain_Items
        '
        Me.tbrMain_Items.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMain_Items.Name = "tbrMain_Items"
        Me.tbrMain_Items.Size = New System.Drawing.Size(37, 22)
        Me.tbrMain_Items.Text = "          "
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMain_Sort
        '
        Me.tbrMain_Sort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_Sort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_Sort_Warning, Me.tbrMain_Sort_Seperator, Me.tbrMain_Sort_ByName, Me.tbrMain_Sort_Reverse})
        Me.tbrMain_Sort.Enabled = False
        Me.tbrMain_Sort.Image = My.Resources.Resources.sort_descending
        Me.tbrMain_Sort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Sort.Name = "tbrMain_Sort"
        Me.tbrMain_Sort.Size = New System.Drawing.Size(29, 22)
        Me.tbrMain_Sort.Text = "Sort"
        '
        'tbrMain_Sort_Warning
        '
        Me.tbrMain_Sort_Warning.Image = My.Resources.Resources.sign_warning
        Me.tbrMain_Sort_Warning.Name = "tbrMain_Sort_Warning"
        Me.tbrMain_Sort_Warning.Size = New System.Drawing.Size(195, 22)
        Me.tbrMain_Sort_Warning.Text = "Warning - Please Read!"
        '
        'tbrMain_Sort_Seperator
        '
        Me.tbrMain_Sort_Seperator.Name = "tbrMain_Sort_Seperator"
        Me.tbrMain_Sort_Seperator.Size = New System.Drawing.Size(192, 6)
        '
        'tbrMain_Sort_ByName
        '
        Me.tbrMain_Sort_ByName.Image = My.Resources.Resources.sort_az_descending
        Me.tbrMain_Sort_ByName.Name = "tbrMain_Sort_ByName"
        Me.tbrMain_Sort_ByName.Size = New System.Drawing.Size(195, 22)
        Me.tbrMain_Sort_ByName.Text = "Sort by Name"
        '
        'tbrMain_Sort_Reverse
        '
        Me.tbrMain_Sort_Reverse.Image = My.Resources.Resources.sort_up_down
        Me.tbrMain_Sort_Reverse.Name = "tbrMain_Sort_Reverse"
        Me.tbrMain_Sort_Reverse.Size = New System.Drawing.Size(195, 22)
        Me.tbrMain_Sort_Reverse.Text = "Reverse"
        '
        'tbrMain_Seperator3
        '
        Me.tbrMain_Seperator3.Name = "tbrMain_Seperator3"
        Me.tbrMain_Seperator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMain_Bookmark
        '
        Me.tbrMain_Bookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_Bookmark.Enabled = False
        Me.tbrMain_Bookmark.Image = My.Resources.Resources.bookmark_silver
        Me.tbrMain_Bookmark.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Bookmark.Name = "tbrMain_Bookmark"
        Me.tbrMain_Bookmark.Size = New System.Drawing.Size(23, 22)
        Me.tbrMain_Bookmark.Text = "Bookmark"
        Me.tbrMain_Bookmark.ToolTipText = "Bookmark the selected strip so it'll automatically be selected the next time this" & _
            " comic is viewed. [Ctrl+B]"
        '
        'tbrMain_BookmarkFind
        '
        Me.tbrMain_BookmarkFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMain_BookmarkFind.Enabled = False
        Me.tbrMain_BookmarkFind.Image = My.Resources.Resources.bookmark_silver_find
        Me.tbrMain_BookmarkFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_BookmarkFind.Name = "tbrMain_BookmarkFind"
        Me.tbrMain_BookmarkFind.Size = New System.Drawing.Size(23, 22)
        Me.tbrMain_BookmarkFind.Text = "Find Bookmark"
        Me.tbrMain_BookmarkFind.ToolTipText = "Find and select a bookmarked comic strip"
        '
        'tbrWebArchive
        '
        Me.tbrWebArchive.AutoSize = False
        Me.tbrWebArchive.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbrWebArchive.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrWebArchive.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrWebArchive_DownloadPrevious, Me.ToolStripSeparator2, Me.tbrWebArchive_Reset, Me.tbrWebArchive_Current})
        Me.tbrWebArchive.Location = New System.Drawing.Point(0, 421)
        Me.tbrWebArchive.Name = "tbrWebArchive"
        Me.tbrWebArchive.Size = New System.Drawing.Size(273, 23)
        Me.tbrWebArchive.TabIndex = 2
        Me.tbrWebArchive.Text = "ToolStrip1"
        '
        'tbrWebArchive_DownloadPrevious
        '
        Me.tbrWebArchive_DownloadPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrWebArchive_DownloadPrevious.Image = My.Resources.Resources.navigate_left_orange_motion
        Me.tbrWebArchive_DownloadPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrWebArchive_DownloadPrevious.Margin = New System.Windows.Forms.Padding(1, 1, 0, 2)
        Me.tbrWebArchive_DownloadPrevious.Name = "tbrWebArchive_DownloadPrevious"
        Me.tbrWebArchive_DownloadPrevious.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbrWebArchive_DownloadPrevious.Size = New System.Drawing.Size(23, 20)
        Me.tbrWebArchive_DownloadPrevious.Text = "Download Web-archive"
        Me.tbrWebArchive_DownloadPrevious.ToolTipText = "Download any previous missing comics..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'tbrWebArchive_Reset
        '
        Me.tbrWebArchive_Reset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrWebArchive_Reset.Image = My.Resources.Resources.refresh
        Me.tbrWebArchive_Reset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrWebArchive_Reset.Name = "tbrWebArchive_Reset"
        Me.tbrWebArchive_Reset.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tbrWebArchive_Reset.Size = New System.Drawing.Size(23, 20)
        Me.tbrWebArchive_Reset.Text = "ToolStripButton1"
        '
        'tbrWebArchive_Current
        '
        Me.tbrWebArchive_Current.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrWebArchive_Current.Name = "tbrWebArchive_Current"
        Me.tbrWebArchive_Current.Size = New System.Drawing.Size(37, 20)
        Me.tbrWebArchive_Current.Text = "<none>"
        '
        'lvwComics
        '
        Me.lvwComics.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colComics_Name})
        Me.lvwComics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwComics.FullRowSelect = True
        Me.lvwComics.GridLines = True
        Me.lvwComics.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwComics.HideSelection = False
        Me.lvwComics.LabelEdit = True
        Me.lvwComics.Location = New System.Drawing.Point(0, 25)
        Me.lvwComics.MultiSelect = False
        Me.lvwComics.Name = "lvwComics"
        Me.lvwComics.Size = New System.Drawing.Size(273, 396)
        Me.lvwComics.TabIndex = 1
        Me.lvwComics.UseCompatibleStateImageBehavior = False
        Me.lvwComics.View = System.Windows.Forms.View.Details
        '
        'colComics_Name
        '
        Me.colComics_Name.Text = "Comics"
        Me.colComics_Name.Width = 249
        '
        'ArchiveBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(273, 444)
        Me.Controls.Add(Me.lvwComics)
        Me.Controls.Add(Me.tbrWebArchive)
        Me.Controls.Add(Me.tbrMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ArchiveBrowser"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Archive Browser"
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.tbrWebArchive.ResumeLayout(False)
        Me.tbrWebArchive.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrMain_Rename As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwComics As VellaZa.Suite.Controls.ListView
    Friend WithEvents tbrMain_OpenContainingFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents colComics_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrMain_Items As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbrWebArchive As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrWebArchive_Reset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrWebArchive_Current As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbrWebArchive_DownloadPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrMain_Sort As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrMain_Sort_Warning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrMain_Sort_Seperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrMain_Sort_ByName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrMain_Seperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrMain_Bookmark As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_BookmarkFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_Sort_Reverse As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
