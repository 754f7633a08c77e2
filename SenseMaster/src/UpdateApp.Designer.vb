<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateApp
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
    '請勿使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateApp))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lCurVersion = New System.Windows.Forms.Label
        Me.lLasVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.bDownload = New System.Windows.Forms.Button
        Me.bCancel = New System.Windows.Forms.Button
        Me.bClose = New System.Windows.Forms.Button
        Me.lState = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GBox1 = New System.Windows.Forms.GroupBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.rStatus = New System.Windows.Forms.RichTextBox
        Me.GBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Installed version:"
        '
        'lCurVersion
        '
        Me.lCurVersion.AutoSize = True
        Me.lCurVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lCurVersion.Location = New System.Drawing.Point(110, 15)
        Me.lCurVersion.Name = "lCurVersion"
        Me.lCurVersion.Size = New System.Drawing.Size(0, 16)
        Me.lCurVersion.TabIndex = 1
        '
        'lLasVersion
        '
        Me.lLasVersion.AutoSize = True
        Me.lLasVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lLasVersion.Location = New System.Drawing.Point(110, 40)
        Me.lLasVersion.Name = "lLasVersion"
        Me.lLasVersion.Size = New System.Drawing.Size(0, 16)
        Me.lLasVersion.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Latest Version:"
        '
        'bDownload
        '
        Me.bDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bDownload.Location = New System.Drawing.Point(37, 94)
        Me.bDownload.Name = "bDownload"
        Me.bDownload.Size = New System.Drawing.Size(85, 25)
        Me.bDownload.TabIndex = 0
        Me.bDownload.Text = "&Update"
        Me.bDownload.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bCancel.Enabled = False
        Me.bCancel.Location = New System.Drawing.Point(13, 169)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(79, 25)
        Me.bCancel.TabIndex = 9
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        Me.bCancel.Visible = False
        '
        'bClose
        '
        Me.bClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bClose.Location = New System.Drawing.Point(175, 94)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(81, 25)
        Me.bClose.TabIndex = 1
        Me.bClose.Text = "&Cancel"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'lState
        '
        Me.lState.AutoSize = True
        Me.lState.Location = New System.Drawing.Point(10, 66)
        Me.lState.Name = "lState"
        Me.lState.Size = New System.Drawing.Size(0, 16)
        Me.lState.TabIndex = 4
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'GBox1
        '
        Me.GBox1.Controls.Add(Me.PBar1)
        Me.GBox1.Controls.Add(Me.rStatus)
        Me.GBox1.Location = New System.Drawing.Point(1, 2)
        Me.GBox1.Name = "GBox1"
        Me.GBox1.Size = New System.Drawing.Size(275, 86)
        Me.GBox1.TabIndex = 12
        Me.GBox1.TabStop = False
        Me.GBox1.Text = " Extract Status "
        Me.GBox1.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(11, 23)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(258, 24)
        Me.PBar1.TabIndex = 13
        '
        'rStatus
        '
        Me.rStatus.Location = New System.Drawing.Point(11, 53)
        Me.rStatus.Name = "rStatus"
        Me.rStatus.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rStatus.Size = New System.Drawing.Size(258, 22)
        Me.rStatus.TabIndex = 12
        Me.rStatus.Text = ""
        '
        'UpdateApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 123)
        Me.Controls.Add(Me.GBox1)
        Me.Controls.Add(Me.lState)
        Me.Controls.Add(Me.bClose)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bDownload)
        Me.Controls.Add(Me.lLasVersion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lCurVersion)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateApp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update BookSense Master"
        Me.GBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lCurVersion As System.Windows.Forms.Label
    Friend WithEvents lLasVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bDownload As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bClose As System.Windows.Forms.Button
    Friend WithEvents lState As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents GBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents rStatus As System.Windows.Forms.RichTextBox
End Class
