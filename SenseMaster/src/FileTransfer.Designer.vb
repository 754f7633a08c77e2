<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileTransfer))
        Me.DriveList = New System.Windows.Forms.ComboBox
        Me.TList = New System.Windows.Forms.ListView
        Me.tName = New System.Windows.Forms.ColumnHeader
        Me.cName = New System.Windows.Forms.ColumnHeader
        Me.fSize = New System.Windows.Forms.ColumnHeader
        Me.Status = New System.Windows.Forms.ColumnHeader
        Me.pName = New System.Windows.Forms.ColumnHeader
        Me.FullName = New System.Windows.Forms.ColumnHeader
        Me.FileName = New System.Windows.Forms.ColumnHeader
        Me.FileSize = New System.Windows.Forms.ColumnHeader
        Me.FileType = New System.Windows.Forms.ColumnHeader
        Me.ExtName = New System.Windows.Forms.ColumnHeader
        Me.ExtFolder = New System.Windows.Forms.ColumnHeader
        Me.bTransfer = New System.Windows.Forms.Button
        Me.bCancel = New System.Windows.Forms.Button
        Me.bClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rTransInfoCurrent = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rTransInfo = New System.Windows.Forms.RichTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PBar2 = New System.Windows.Forms.ProgressBar
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DriveList
        '
        Me.DriveList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DriveList.FormattingEnabled = True
        Me.DriveList.Location = New System.Drawing.Point(106, 7)
        Me.DriveList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DriveList.Name = "DriveList"
        Me.DriveList.Size = New System.Drawing.Size(263, 24)
        Me.DriveList.TabIndex = 0
        '
        'TList
        '
        Me.TList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.tName, Me.cName, Me.fSize, Me.Status, Me.pName, Me.FullName, Me.FileName, Me.FileSize, Me.FileType, Me.ExtName, Me.ExtFolder})
        Me.TList.Enabled = False
        Me.TList.FullRowSelect = True
        Me.TList.GridLines = True
        Me.TList.Location = New System.Drawing.Point(12, 241)
        Me.TList.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TList.Name = "TList"
        Me.TList.Size = New System.Drawing.Size(355, 85)
        Me.TList.TabIndex = 3
        Me.TList.UseCompatibleStateImageBehavior = False
        Me.TList.View = System.Windows.Forms.View.Details
        Me.TList.Visible = False
        '
        'tName
        '
        Me.tName.Text = "Title Name"
        Me.tName.Width = 200
        '
        'cName
        '
        Me.cName.Text = "Category"
        Me.cName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cName.Width = 71
        '
        'fSize
        '
        Me.fSize.Text = "Size"
        Me.fSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.fSize.Width = 70
        '
        'Status
        '
        Me.Status.Text = "Status"
        Me.Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status.Width = 0
        '
        'pName
        '
        Me.pName.Text = "Folder"
        Me.pName.Width = 200
        '
        'FullName
        '
        Me.FullName.Text = "FullName"
        Me.FullName.Width = 100
        '
        'FileName
        '
        Me.FileName.Text = "FileName"
        '
        'FileSize
        '
        Me.FileSize.Text = "FileSize"
        Me.FileSize.Width = 0
        '
        'FileType
        '
        Me.FileType.Text = "FileType"
        Me.FileType.Width = 0
        '
        'ExtName
        '
        Me.ExtName.Text = "ExtName"
        Me.ExtName.Width = 0
        '
        'ExtFolder
        '
        Me.ExtFolder.Text = "ExtFolder"
        Me.ExtFolder.Width = 150
        '
        'bTransfer
        '
        Me.bTransfer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bTransfer.Location = New System.Drawing.Point(140, 196)
        Me.bTransfer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bTransfer.Name = "bTransfer"
        Me.bTransfer.Size = New System.Drawing.Size(100, 25)
        Me.bTransfer.TabIndex = 3
        Me.bTransfer.Text = "&OK"
        Me.bTransfer.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bCancel.Location = New System.Drawing.Point(21, 196)
        Me.bCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(100, 25)
        Me.bCancel.TabIndex = 2
        Me.bCancel.Text = "&Stop"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'bClose
        '
        Me.bClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bClose.Location = New System.Drawing.Point(259, 196)
        Me.bClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(100, 25)
        Me.bClose.TabIndex = 4
        Me.bClose.Text = "&Cancel"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Storage Device"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rTransInfoCurrent)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.rTransInfo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.PBar2)
        Me.GroupBox1.Controls.Add(Me.PBar1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 137)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Transfer Status "
        '
        'rTransInfoCurrent
        '
        Me.rTransInfoCurrent.Enabled = False
        Me.rTransInfoCurrent.Location = New System.Drawing.Point(14, 102)
        Me.rTransInfoCurrent.Name = "rTransInfoCurrent"
        Me.rTransInfoCurrent.ReadOnly = True
        Me.rTransInfoCurrent.Size = New System.Drawing.Size(323, 24)
        Me.rTransInfoCurrent.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = " "
        '
        'rTransInfo
        '
        Me.rTransInfo.Location = New System.Drawing.Point(20, 147)
        Me.rTransInfo.Name = "rTransInfo"
        Me.rTransInfo.ReadOnly = True
        Me.rTransInfo.Size = New System.Drawing.Size(318, 54)
        Me.rTransInfo.TabIndex = 4
        Me.rTransInfo.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Current"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Whole"
        '
        'PBar2
        '
        Me.PBar2.AccessibleName = "Current progress"
        Me.PBar2.Location = New System.Drawing.Point(74, 66)
        Me.PBar2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PBar2.Name = "PBar2"
        Me.PBar2.Size = New System.Drawing.Size(264, 23)
        Me.PBar2.Step = 1
        Me.PBar2.TabIndex = 6
        '
        'PBar1
        '
        Me.PBar1.AccessibleName = "Whole progress"
        Me.PBar1.Location = New System.Drawing.Point(74, 35)
        Me.PBar1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(264, 23)
        Me.PBar1.Step = 1
        Me.PBar1.TabIndex = 5
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'FileTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 233)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bClose)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bTransfer)
        Me.Controls.Add(Me.TList)
        Me.Controls.Add(Me.DriveList)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FileTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DriveList As System.Windows.Forms.ComboBox
    Friend WithEvents TList As System.Windows.Forms.ListView
    Friend WithEvents tName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cName As System.Windows.Forms.ColumnHeader
    Friend WithEvents fSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents pName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FullName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ExtName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ExtFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents bTransfer As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents rTransInfo As System.Windows.Forms.RichTextBox
    Public WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents rTransInfoCurrent As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
