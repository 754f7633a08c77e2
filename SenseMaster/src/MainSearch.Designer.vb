<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainSearch
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainSearch))
    Me.PBar1 = New System.Windows.Forms.ProgressBar()
    Me.rSearch = New System.Windows.Forms.RichTextBox()
    Me.bCancel = New System.Windows.Forms.Button()
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.GBox1 = New System.Windows.Forms.GroupBox()
    Me.rUnZip = New System.Windows.Forms.RichTextBox()
    Me.PBar2 = New System.Windows.Forms.ProgressBar()
    Me.GBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'PBar1
    '
    Me.PBar1.Location = New System.Drawing.Point(12, 16)
    Me.PBar1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.PBar1.Name = "PBar1"
    Me.PBar1.Size = New System.Drawing.Size(370, 28)
    Me.PBar1.TabIndex = 2
    '
    'rSearch
    '
    Me.rSearch.Location = New System.Drawing.Point(12, 52)
    Me.rSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.rSearch.Name = "rSearch"
    Me.rSearch.ReadOnly = True
    Me.rSearch.Size = New System.Drawing.Size(370, 32)
    Me.rSearch.TabIndex = 0
    Me.rSearch.Text = ""
    '
    'bCancel
    '
    Me.bCancel.Cursor = System.Windows.Forms.Cursors.Hand
    Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.bCancel.Location = New System.Drawing.Point(147, 91)
    Me.bCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.bCancel.Name = "bCancel"
    Me.bCancel.Size = New System.Drawing.Size(100, 33)
    Me.bCancel.TabIndex = 1
    Me.bCancel.Text = "&Cancel"
    Me.bCancel.UseVisualStyleBackColor = True
    '
    'Timer1
    '
    Me.Timer1.Interval = 1000
    '
    'GBox1
    '
    Me.GBox1.Controls.Add(Me.rUnZip)
    Me.GBox1.Controls.Add(Me.PBar2)
    Me.GBox1.Location = New System.Drawing.Point(13, 132)
    Me.GBox1.Name = "GBox1"
    Me.GBox1.Size = New System.Drawing.Size(370, 89)
    Me.GBox1.TabIndex = 4
    Me.GBox1.TabStop = False
    Me.GBox1.Text = " Extract Status "
    Me.GBox1.Visible = False
    '
    'rUnZip
    '
    Me.rUnZip.Location = New System.Drawing.Point(16, 53)
    Me.rUnZip.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.rUnZip.Name = "rUnZip"
    Me.rUnZip.ReadOnly = True
    Me.rUnZip.Size = New System.Drawing.Size(336, 26)
    Me.rUnZip.TabIndex = 5
    Me.rUnZip.Text = ""
    '
    'PBar2
    '
    Me.PBar2.Location = New System.Drawing.Point(16, 24)
    Me.PBar2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.PBar2.Name = "PBar2"
    Me.PBar2.Size = New System.Drawing.Size(336, 21)
    Me.PBar2.TabIndex = 4
    '
    'MainSearch
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(395, 131)
    Me.Controls.Add(Me.GBox1)
    Me.Controls.Add(Me.bCancel)
    Me.Controls.Add(Me.rSearch)
    Me.Controls.Add(Me.PBar1)
    Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "MainSearch"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Main Search"
    Me.GBox1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
  Friend WithEvents bCancel As System.Windows.Forms.Button
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Public WithEvents rSearch As System.Windows.Forms.RichTextBox
  Friend WithEvents GBox1 As System.Windows.Forms.GroupBox
  Public WithEvents rUnZip As System.Windows.Forms.RichTextBox
  Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
End Class
