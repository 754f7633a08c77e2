<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mAction = New System.Windows.Forms.ToolStripMenuItem
        Me.aAddRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.aDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.aClear = New System.Windows.Forms.ToolStripMenuItem
        Me.aTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.mExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mView = New System.Windows.Forms.ToolStripMenuItem
        Me.mSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.mTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mBookshare = New System.Windows.Forms.ToolStripMenuItem
        Me.mOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mSDLabel = New System.Windows.Forms.ToolStripMenuItem
        Me.mStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.mHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mFirmware = New System.Windows.Forms.ToolStripMenuItem
        Me.mUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mReadme = New System.Windows.Forms.ToolStripMenuItem
        Me.mInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.sFolder = New System.Windows.Forms.TextBox
        Me.bSearch = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.CatFilter = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.FList = New System.Windows.Forms.ListView
        Me.fTitle = New System.Windows.Forms.ColumnHeader
        Me.fCategory = New System.Windows.Forms.ColumnHeader
        Me.fSize = New System.Windows.Forms.ColumnHeader
        Me.fStatus = New System.Windows.Forms.ColumnHeader
        Me.fLocation = New System.Windows.Forms.ColumnHeader
        Me.bAddRemoveQ = New System.Windows.Forms.Button
        Me.bRemoveIQ = New System.Windows.Forms.Button
        Me.bRemoveAQ = New System.Windows.Forms.Button
        Me.bTransfer = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.QList = New System.Windows.Forms.ListView
        Me.qTitle = New System.Windows.Forms.ColumnHeader
        Me.qCategory = New System.Windows.Forms.ColumnHeader
        Me.qSize = New System.Windows.Forms.ColumnHeader
        Me.qStatus = New System.Windows.Forms.ColumnHeader
        Me.qLocation = New System.Windows.Forms.ColumnHeader
        Me.SList = New System.Windows.Forms.ListView
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFile, Me.mView, Me.mTools, Me.mHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mFile
        '
        Me.mFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAction, Me.mExit})
        Me.mFile.Name = "mFile"
        Me.mFile.Text = "File"
        '
        'mAction
        '
        Me.mAction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.aAddRemove, Me.aDelete, Me.aClear, Me.aTransfer})
        Me.mAction.Name = "mAction"
        Me.mAction.Text = "Action"
        '
        'aAddRemove
        '
        Me.aAddRemove.Name = "aAddRemove"
        Me.aAddRemove.Text = "AddRemove"
        '
        'aDelete
        '
        Me.aDelete.Name = "aDelete"
        Me.aDelete.Text = "Delete"
        '
        'aClear
        '
        Me.aClear.Name = "aClear"
        Me.aClear.Text = "Clear"
        '
        'aTransfer
        '
        Me.aTransfer.Name = "aTransfer"
        Me.aTransfer.Text = "Transfer"
        '
        'mExit
        '
        Me.mExit.Name = "mExit"
        Me.mExit.Text = "Exit"
        '
        'mView
        '
        Me.mView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSelect, Me.mSearch})
        Me.mView.Name = "mView"
        Me.mView.Text = "View"
        '
        'mSelect
        '
        Me.mSelect.Name = "mSelect"
        Me.mSelect.Text = "Select"
        '
        'mSearch
        '
        Me.mSearch.Name = "mSearch"
        Me.mSearch.Text = "Search"
        '
        'mTools
        '
        Me.mTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mBookshare, Me.mOptions, Me.mSDLabel, Me.mStatus})
        Me.mTools.Name = "mTools"
        Me.mTools.Text = "Tools"
        '
        'mBookshare
        '
        Me.mBookshare.Name = "mBookshare"
        Me.mBookshare.Text = "Bookshare"
        '
        'mOptions
        '
        Me.mOptions.Name = "mOptions"
        Me.mOptions.Text = "Options"
        '
        'mSDLabel
        '
        Me.mSDLabel.Name = "mSDLabel"
        Me.mSDLabel.Text = "SDLabel"
        '
        'mStatus
        '
        Me.mStatus.Name = "mStatus"
        Me.mStatus.Text = "Status"
        '
        'mHelp
        '
        Me.mHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFirmware, Me.mUpdate, Me.mReadme, Me.mInfo})
        Me.mHelp.Name = "mHelp"
        Me.mHelp.Text = "Help"
        '
        'mFirmware
        '
        Me.mFirmware.Name = "mFirmware"
        Me.mFirmware.Text = "Firmware"
        '
        'mUpdate
        '
        Me.mUpdate.Name = "mUpdate"
        Me.mUpdate.Text = "Update"
        '
        'mReadme
        '
        Me.mReadme.Name = "mReadme"
        Me.mReadme.Text = "Readme"
        '
        'mInfo
        '
        Me.mInfo.Name = "mInfo"
        Me.mInfo.Text = "Info"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Folder"
        '
        'sFolder
        '
        Me.sFolder.Location = New System.Drawing.Point(80, 33)
        Me.sFolder.Name = "sFolder"
        Me.sFolder.ReadOnly = True
        Me.sFolder.Size = New System.Drawing.Size(580, 23)
        Me.sFolder.TabIndex = 1
        '
        'bSearch
        '
        Me.bSearch.Location = New System.Drawing.Point(672, 31)
        Me.bSearch.Name = "bSearch"
        Me.bSearch.Size = New System.Drawing.Size(100, 27)
        Me.bSearch.TabIndex = 2
        Me.bSearch.Text = "Search"
        Me.bSearch.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Category"
        '
        'CatFilter
        '
        Me.CatFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CatFilter.FormattingEnabled = True
        Me.CatFilter.Location = New System.Drawing.Point(80, 66)
        Me.CatFilter.Name = "CatFilter"
        Me.CatFilter.Size = New System.Drawing.Size(200, 24)
        Me.CatFilter.TabIndex = 3
        '
        'FList
        '
        Me.FList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.fTitle, Me.fCategory, Me.fSize, Me.fStatus, Me.fLocation})
        Me.FList.FullRowSelect = True
        Me.FList.GridLines = True
        Me.FList.HideSelection = False
        Me.FList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FList.Enabled = False
        Me.FList.SmallImageList = Me.ImgList
        Me.FList.TabIndex = 0
        Me.FList.Name = "FList"
        Me.FList.UseCompatibleStateImageBehavior = False
        Me.FList.View = System.Windows.Forms.View.Details
        '
        'fTitle
        '
        Me.fTitle.Text = "Title"
        Me.fTitle.Width = 260
        '
        'fCategory
        '
        Me.fCategory.Text = "Category"
        Me.fCategory.Width = 100
        '
        'fSize
        '
        Me.fSize.Text = "Size"
        Me.fSize.Width = 80
        '
        'fStatus
        '
        Me.fStatus.Text = "Status"
        Me.fStatus.Width = 50
        '
        'fLocation
        '
        Me.fLocation.Text = "Location"
        Me.fLocation.Width = 250
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 230)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File list"
        '
        'bAddRemoveQ
        '
        Me.bAddRemoveQ.Enabled = False
        Me.bAddRemoveQ.Location = New System.Drawing.Point(12, 338)
        Me.bAddRemoveQ.Name = "bAddRemoveQ"
        Me.bAddRemoveQ.Size = New System.Drawing.Size(104, 27)
        Me.bAddRemoveQ.TabIndex = 5
        Me.bAddRemoveQ.Text = "Add"
        Me.bAddRemoveQ.UseVisualStyleBackColor = True
        '
        'bRemoveIQ
        '
        Me.bRemoveIQ.Enabled = False
        Me.bRemoveIQ.Location = New System.Drawing.Point(124, 338)
        Me.bRemoveIQ.Name = "bRemoveIQ"
        Me.bRemoveIQ.Size = New System.Drawing.Size(104, 27)
        Me.bRemoveIQ.TabIndex = 6
        Me.bRemoveIQ.Text = "Delete"
        Me.bRemoveIQ.UseVisualStyleBackColor = True
        '
        'bRemoveAQ
        '
        Me.bRemoveAQ.Enabled = False
        Me.bRemoveAQ.Location = New System.Drawing.Point(236, 338)
        Me.bRemoveAQ.Name = "bRemoveAQ"
        Me.bRemoveAQ.Size = New System.Drawing.Size(104, 27)
        Me.bRemoveAQ.TabIndex = 7
        Me.bRemoveAQ.Text = "Clear"
        Me.bRemoveAQ.UseVisualStyleBackColor = True
        '
        'bTransfer
        '
        Me.bTransfer.Enabled = False
        Me.bTransfer.Location = New System.Drawing.Point(348, 338)
        Me.bTransfer.Name = "bTransfer"
        Me.bTransfer.Size = New System.Drawing.Size(104, 27)
        Me.bTransfer.TabIndex = 8
        Me.bTransfer.Text = "Transfer"
        Me.bTransfer.UseVisualStyleBackColor = True
        '
        'QList
        '
        Me.QList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.qTitle, Me.qCategory, Me.qSize, Me.qStatus, Me.qLocation})
        Me.QList.FullRowSelect = True
        Me.QList.GridLines = True
        Me.QList.HideSelection = False
        Me.QList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QList.Enabled = False
        Me.QList.SmallImageList = Me.ImgList
        Me.QList.TabIndex = 0
        Me.QList.Name = "QList"
        Me.QList.UseCompatibleStateImageBehavior = False
        Me.QList.View = System.Windows.Forms.View.Details
        '
        'qTitle
        '
        Me.qTitle.Text = "Title"
        Me.qTitle.Width = 260
        '
        'qCategory
        '
        Me.qCategory.Text = "Category"
        Me.qCategory.Width = 100
        '
        'qSize
        '
        Me.qSize.Text = "Size"
        Me.qSize.Width = 80
        '
        'qStatus
        '
        Me.qStatus.Text = "Status"
        Me.qStatus.Width = 50
        '
        'qLocation
        '
        Me.qLocation.Text = "Location"
        Me.qLocation.Width = 250
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.QList)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 372)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(760, 180)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Transfer list"
        '
        'SList
        '
        Me.SList.Location = New System.Drawing.Point(0, 0)
        Me.SList.Name = "SList"
        Me.SList.Size = New System.Drawing.Size(0, 0)
        Me.SList.TabStop = False
        Me.SList.UseCompatibleStateImageBehavior = False
        Me.SList.View = System.Windows.Forms.View.Details
        Me.SList.Visible = False
        '
        'ImgList
        '
        Me.ImgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'NotifyIcon
        '
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "SenseMaster"
        Me.NotifyIcon.Visible = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.SList)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.bTransfer)
        Me.Controls.Add(Me.bRemoveAQ)
        Me.Controls.Add(Me.bRemoveIQ)
        Me.Controls.Add(Me.bAddRemoveQ)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CatFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bSearch)
        Me.Controls.Add(Me.sFolder)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SenseMaster"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aAddRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mBookshare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSDLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mFirmware As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mReadme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sFolder As System.Windows.Forms.TextBox
    Friend WithEvents bSearch As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CatFilter As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FList As System.Windows.Forms.ListView
    Friend WithEvents fTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents fCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents fSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents fStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents fLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents bAddRemoveQ As System.Windows.Forms.Button
    Friend WithEvents bRemoveIQ As System.Windows.Forms.Button
    Friend WithEvents bRemoveAQ As System.Windows.Forms.Button
    Friend WithEvents bTransfer As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents QList As System.Windows.Forms.ListView
    Friend WithEvents qTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents qCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents qSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents qStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents qLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents SList As System.Windows.Forms.ListView
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
End Class
