<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateFirm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateFirm))
        Me.cModelList = New System.Windows.Forms.ComboBox
        Me.bClose = New System.Windows.Forms.Button
        Me.bTransfer = New System.Windows.Forms.Button
        Me.bDownload = New System.Windows.Forms.Button
        Me.lLasVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lCurVersion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.bCancel = New System.Windows.Forms.Button
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.PBar2 = New System.Windows.Forms.ProgressBar
        Me.rStatus = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'cModelList
        '
        Me.cModelList.BackColor = System.Drawing.SystemColors.Window
        Me.cModelList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cModelList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cModelList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cModelList.Location = New System.Drawing.Point(60, 6)
        Me.cModelList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cModelList.Name = "cModelList"
        Me.cModelList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cModelList.Size = New System.Drawing.Size(233, 24)
        Me.cModelList.TabIndex = 0
        '
        'bClose
        '
        Me.bClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bClose.Location = New System.Drawing.Point(244, 195)
        Me.bClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(100, 25)
        Me.bClose.TabIndex = 3
        Me.bClose.Text = "&Cancle"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'bTransfer
        '
        Me.bTransfer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bTransfer.Enabled = False
        Me.bTransfer.Location = New System.Drawing.Point(127, 195)
        Me.bTransfer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bTransfer.Name = "bTransfer"
        Me.bTransfer.Size = New System.Drawing.Size(100, 25)
        Me.bTransfer.TabIndex = 2
        Me.bTransfer.Text = "&Transfer"
        Me.bTransfer.UseVisualStyleBackColor = True
        '
        'bDownload
        '
        Me.bDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bDownload.Location = New System.Drawing.Point(12, 195)
        Me.bDownload.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bDownload.Name = "bDownload"
        Me.bDownload.Size = New System.Drawing.Size(100, 25)
        Me.bDownload.TabIndex = 1
        Me.bDownload.Text = "&Download"
        Me.bDownload.UseVisualStyleBackColor = True
        '
        'lLasVersion
        '
        Me.lLasVersion.AutoSize = True
        Me.lLasVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lLasVersion.Location = New System.Drawing.Point(171, 71)
        Me.lLasVersion.Name = "lLasVersion"
        Me.lLasVersion.Size = New System.Drawing.Size(136, 16)
        Me.lLasVersion.TabIndex = 11
        Me.lLasVersion.Text = "New Firmware Version."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(162, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Latest BookSense Version:"
        '
        'lCurVersion
        '
        Me.lCurVersion.AutoSize = True
        Me.lCurVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lCurVersion.Location = New System.Drawing.Point(171, 38)
        Me.lCurVersion.Name = "lCurVersion"
        Me.lCurVersion.Size = New System.Drawing.Size(152, 16)
        Me.lCurVersion.TabIndex = 9
        Me.lCurVersion.Text = "Current Firmware Version."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Downloaded version:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Model"
        '
        'bCancel
        '
        Me.bCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bCancel.Location = New System.Drawing.Point(244, 235)
        Me.bCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(100, 26)
        Me.bCancel.TabIndex = 17
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        Me.bCancel.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(12, 140)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(331, 20)
        Me.PBar1.TabIndex = 19
        Me.PBar1.Visible = False
        '
        'PBar2
        '
        Me.PBar2.Location = New System.Drawing.Point(12, 166)
        Me.PBar2.Name = "PBar2"
        Me.PBar2.Size = New System.Drawing.Size(331, 20)
        Me.PBar2.TabIndex = 20
        Me.PBar2.Visible = False
        '
        'rStatus
        '
        Me.rStatus.Location = New System.Drawing.Point(12, 98)
        Me.rStatus.Name = "rStatus"
        Me.rStatus.ReadOnly = True
        Me.rStatus.Size = New System.Drawing.Size(332, 36)
        Me.rStatus.TabIndex = 21
        Me.rStatus.Text = ""
        '
        'UpdateFirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 225)
        Me.Controls.Add(Me.rStatus)
        Me.Controls.Add(Me.PBar2)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bClose)
        Me.Controls.Add(Me.bTransfer)
        Me.Controls.Add(Me.bDownload)
        Me.Controls.Add(Me.lLasVersion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lCurVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cModelList)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateFirm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Download latest BookSense firmware"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cModelList As System.Windows.Forms.ComboBox
    Friend WithEvents bClose As System.Windows.Forms.Button
    Friend WithEvents bTransfer As System.Windows.Forms.Button
    Friend WithEvents bDownload As System.Windows.Forms.Button
    Friend WithEvents lLasVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lCurVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents rStatus As System.Windows.Forms.RichTextBox
End Class
