<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BooksharePassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BooksharePassword))
        Me.Label1 = New System.Windows.Forms.Label
        Me.tBookPswd = New System.Windows.Forms.TextBox
        Me.bOk = New System.Windows.Forms.Button
        Me.bCancel = New System.Windows.Forms.Button
        Me.cSavePass = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Input password"
        '
        'tBookPswd
        '
        Me.tBookPswd.Location = New System.Drawing.Point(106, 12)
        Me.tBookPswd.Name = "tBookPswd"
        Me.tBookPswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tBookPswd.Size = New System.Drawing.Size(105, 24)
        Me.tBookPswd.TabIndex = 0
        '
        'bOk
        '
        Me.bOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bOk.Location = New System.Drawing.Point(12, 74)
        Me.bOk.Name = "bOk"
        Me.bOk.Size = New System.Drawing.Size(80, 25)
        Me.bOk.TabIndex = 1
        Me.bOk.Text = "&OK"
        Me.bOk.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(131, 74)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(80, 25)
        Me.bCancel.TabIndex = 2
        Me.bCancel.Text = "&Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'cSavePass
        '
        Me.cSavePass.AutoSize = True
        Me.cSavePass.Location = New System.Drawing.Point(12, 45)
        Me.cSavePass.Name = "cSavePass"
        Me.cSavePass.Size = New System.Drawing.Size(146, 20)
        Me.cSavePass.TabIndex = 3
        Me.cSavePass.Text = "&Remember password"
        Me.cSavePass.UseVisualStyleBackColor = True
        Me.cSavePass.Visible = False
        '
        'BooksharePassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(223, 107)
        Me.Controls.Add(Me.cSavePass)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOk)
        Me.Controls.Add(Me.tBookPswd)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BooksharePassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bookshare Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tBookPswd As System.Windows.Forms.TextBox
    Friend WithEvents bOk As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents cSavePass As System.Windows.Forms.CheckBox
End Class
