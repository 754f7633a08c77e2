<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeLabel
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeLabel))
        Me.Label1 = New System.Windows.Forms.Label
        Me.bOK = New System.Windows.Forms.Button
        Me.bClose = New System.Windows.Forms.Button
        Me.tSDLabel = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SD card label"
        '
        'bOK
        '
        Me.bOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bOK.Location = New System.Drawing.Point(6, 49)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(93, 25)
        Me.bOK.TabIndex = 1
        Me.bOK.Text = "&Ok"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'bClose
        '
        Me.bClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bClose.Location = New System.Drawing.Point(131, 49)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(93, 25)
        Me.bClose.TabIndex = 2
        Me.bClose.Text = "&Cancel"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'tSDLabel
        '
        Me.tSDLabel.Location = New System.Drawing.Point(91, 9)
        Me.tSDLabel.MaxLength = 11
        Me.tSDLabel.Name = "tSDLabel"
        Me.tSDLabel.Size = New System.Drawing.Size(133, 24)
        Me.tSDLabel.TabIndex = 0
        '
        'ChangeLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bClose
        Me.ClientSize = New System.Drawing.Size(236, 82)
        Me.Controls.Add(Me.tSDLabel)
        Me.Controls.Add(Me.bClose)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangeLabel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change SD card label"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bClose As System.Windows.Forms.Button
    Friend WithEvents tSDLabel As System.Windows.Forms.TextBox
End Class
