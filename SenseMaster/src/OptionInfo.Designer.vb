<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionInfo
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionInfo))
    Me.Label1 = New System.Windows.Forms.Label()
    Me.sFolder = New System.Windows.Forms.TextBox()
    Me.bBrowser = New System.Windows.Forms.Button()
    Me.cRemember = New System.Windows.Forms.CheckBox()
    Me.cUpdate = New System.Windows.Forms.CheckBox()
    Me.bOK = New System.Windows.Forms.Button()
    Me.bCancel = New System.Windows.Forms.Button()
    Me.cSearchSubD = New System.Windows.Forms.CheckBox()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(5, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(102, 16)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = " &Default Directory"
    '
    'sFolder
    '
    Me.sFolder.Location = New System.Drawing.Point(113, 12)
    Me.sFolder.Name = "sFolder"
    Me.sFolder.ReadOnly = True
    Me.sFolder.Size = New System.Drawing.Size(271, 24)
    Me.sFolder.TabIndex = 0
    '
    'bBrowser
    '
    Me.bBrowser.Cursor = System.Windows.Forms.Cursors.Hand
    Me.bBrowser.Location = New System.Drawing.Point(391, 11)
    Me.bBrowser.Name = "bBrowser"
    Me.bBrowser.Size = New System.Drawing.Size(74, 25)
    Me.bBrowser.TabIndex = 1
    Me.bBrowser.Text = "&Browser"
    Me.bBrowser.UseVisualStyleBackColor = True
    '
    'cRemember
    '
    Me.cRemember.AutoSize = True
    Me.cRemember.Location = New System.Drawing.Point(12, 59)
    Me.cRemember.Name = "cRemember"
    Me.cRemember.Size = New System.Drawing.Size(232, 20)
    Me.cRemember.TabIndex = 2
    Me.cRemember.Text = "&Remember the last directory browsed"
    Me.cRemember.UseVisualStyleBackColor = True
    '
    'cUpdate
    '
    Me.cUpdate.AutoSize = True
    Me.cUpdate.Location = New System.Drawing.Point(12, 94)
    Me.cUpdate.Name = "cUpdate"
    Me.cUpdate.Size = New System.Drawing.Size(181, 20)
    Me.cUpdate.TabIndex = 3
    Me.cUpdate.Text = "Check for &Update on Startup"
    Me.cUpdate.UseVisualStyleBackColor = True
    '
    'bOK
    '
    Me.bOK.Cursor = System.Windows.Forms.Cursors.Hand
    Me.bOK.Location = New System.Drawing.Point(113, 167)
    Me.bOK.Name = "bOK"
    Me.bOK.Size = New System.Drawing.Size(100, 25)
    Me.bOK.TabIndex = 5
    Me.bOK.Text = "&OK"
    Me.bOK.UseVisualStyleBackColor = True
    '
    'bCancel
    '
    Me.bCancel.Cursor = System.Windows.Forms.Cursors.Hand
    Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.bCancel.Location = New System.Drawing.Point(284, 167)
    Me.bCancel.Name = "bCancel"
    Me.bCancel.Size = New System.Drawing.Size(100, 25)
    Me.bCancel.TabIndex = 6
    Me.bCancel.Text = "&Cancel"
    Me.bCancel.UseVisualStyleBackColor = True
    '
    'cSearchSubD
    '
    Me.cSearchSubD.AutoSize = True
    Me.cSearchSubD.Location = New System.Drawing.Point(12, 131)
    Me.cSearchSubD.Name = "cSearchSubD"
    Me.cSearchSubD.Size = New System.Drawing.Size(155, 20)
    Me.cSearchSubD.TabIndex = 4
    Me.cSearchSubD.Text = "&Searching Subdirectory"
    Me.cSearchSubD.UseVisualStyleBackColor = True
    '
    'OptionInfo
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.bCancel
    Me.ClientSize = New System.Drawing.Size(474, 199)
    Me.Controls.Add(Me.cSearchSubD)
    Me.Controls.Add(Me.bCancel)
    Me.Controls.Add(Me.bOK)
    Me.Controls.Add(Me.cUpdate)
    Me.Controls.Add(Me.cRemember)
    Me.Controls.Add(Me.bBrowser)
    Me.Controls.Add(Me.sFolder)
    Me.Controls.Add(Me.Label1)
    Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "OptionInfo"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Options"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents sFolder As System.Windows.Forms.TextBox
  Friend WithEvents bBrowser As System.Windows.Forms.Button
  Friend WithEvents cRemember As System.Windows.Forms.CheckBox
  Friend WithEvents cUpdate As System.Windows.Forms.CheckBox
  Friend WithEvents bOK As System.Windows.Forms.Button
  Friend WithEvents bCancel As System.Windows.Forms.Button
  Friend WithEvents cSearchSubD As System.Windows.Forms.CheckBox
End Class
