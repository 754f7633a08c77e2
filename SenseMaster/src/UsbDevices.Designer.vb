<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsbDevices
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UsbDevices))
        Me.bClose = New System.Windows.Forms.Button
        Me.rUSBDevice = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'bClose
        '
        Me.bClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bClose.Location = New System.Drawing.Point(144, 177)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(150, 25)
        Me.bClose.TabIndex = 1
        Me.bClose.Text = "&OK"
        Me.bClose.UseVisualStyleBackColor = True
        '
        'rUSBDevice
        '
        Me.rUSBDevice.Location = New System.Drawing.Point(5, 27)
        Me.rUSBDevice.Margin = New System.Windows.Forms.Padding(5)
        Me.rUSBDevice.Name = "rUSBDevice"
        Me.rUSBDevice.ReadOnly = True
        Me.rUSBDevice.Size = New System.Drawing.Size(416, 142)
        Me.rUSBDevice.TabIndex = 0
        Me.rUSBDevice.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "BookSense status:"
        '
        'UsbDevices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bClose
        Me.ClientSize = New System.Drawing.Size(429, 207)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rUSBDevice)
        Me.Controls.Add(Me.bClose)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UsbDevices"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BookSense Status"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bClose As System.Windows.Forms.Button
    Friend WithEvents rUSBDevice As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
