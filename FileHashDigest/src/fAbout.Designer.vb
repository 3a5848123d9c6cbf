<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAbout))
        Me.picCylaZa = New System.Windows.Forms.PictureBox()
        Me.lbDescription = New System.Windows.Forms.Label()
        Me.lbAppName = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbCopyRight = New System.Windows.Forms.Label()
        Me.lbSerial = New System.Windows.Forms.Label()
        Me.lbLicenseKey = New System.Windows.Forms.Label()
        Me.lbLicenseLevel = New System.Windows.Forms.Label()
        CType(Me.picCylaZa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picCylaZa
        '
        Me.picCylaZa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picCylaZa.BackColor = System.Drawing.Color.Transparent
        Me.picCylaZa.Image = My.Resources.Resources.TelroNo100a
        Me.picCylaZa.Location = New System.Drawing.Point(1, 0)
        Me.picCylaZa.Name = "picCylaZa"
        Me.picCylaZa.Size = New System.Drawing.Size(101, 408)
        Me.picCylaZa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCylaZa.TabIndex = 0
        Me.picCylaZa.TabStop = False
        '
        'lbDescription
        '
        Me.lbDescription.BackColor = System.Drawing.Color.Transparent
        Me.lbDescription.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDescription.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbDescription.Location = New System.Drawing.Point(140, 310)
        Me.lbDescription.Name = "lbDescription"
        Me.lbDescription.Size = New System.Drawing.Size(546, 89)
        Me.lbDescription.TabIndex = 1
        Me.lbDescription.Text = resources.GetString("lbDescription.Text")
        Me.lbDescription.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbAppName
        '
        Me.lbAppName.BackColor = System.Drawing.Color.Transparent
        Me.lbAppName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAppName.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbAppName.Location = New System.Drawing.Point(137, 21)
        Me.lbAppName.Name = "lbAppName"
        Me.lbAppName.Size = New System.Drawing.Size(535, 38)
        Me.lbAppName.TabIndex = 2
        Me.lbAppName.Text = "imgAppeal Print"
        '
        'lbVersion
        '
        Me.lbVersion.BackColor = System.Drawing.Color.Transparent
        Me.lbVersion.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVersion.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbVersion.Location = New System.Drawing.Point(137, 75)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(535, 38)
        Me.lbVersion.TabIndex = 3
        Me.lbVersion.Text = "version"
        '
        'lbCopyRight
        '
        Me.lbCopyRight.BackColor = System.Drawing.Color.Transparent
        Me.lbCopyRight.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCopyRight.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbCopyRight.Location = New System.Drawing.Point(137, 113)
        Me.lbCopyRight.Name = "lbCopyRight"
        Me.lbCopyRight.Size = New System.Drawing.Size(535, 38)
        Me.lbCopyRight.TabIndex = 4
        Me.lbCopyRight.Text = "copyright"
        '
        'lbSerial
        '
        Me.lbSerial.BackColor = System.Drawing.Color.Transparent
        Me.lbSerial.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSerial.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbSerial.Location = New System.Drawing.Point(137, 151)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Size = New System.Drawing.Size(535, 38)
        Me.lbSerial.TabIndex = 5
        Me.lbSerial.Text = "serial"
        '
        'lbLicenseKey
        '
        Me.lbLicenseKey.BackColor = System.Drawing.Color.Transparent
        Me.lbLicenseKey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLicenseKey.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbLicenseKey.Location = New System.Drawing.Point(137, 189)
        Me.lbLicenseKey.Name = "lbLicenseKey"
        Me.lbLicenseKey.Size = New System.Drawing.Size(535, 38)
        Me.lbLicenseKey.TabIndex = 6
        Me.lbLicenseKey.Text = "license key"
        '
        'lbLicenseLevel
        '
        Me.lbLicenseLevel.BackColor = System.Drawing.Color.Transparent
        Me.lbLicenseLevel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLicenseLevel.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbLicenseLevel.Location = New System.Drawing.Point(137, 227)
        Me.lbLicenseLevel.Name = "lbLicenseLevel"
        Me.lbLicenseLevel.Size = New System.Drawing.Size(535, 59)
        Me.lbLicenseLevel.TabIndex = 7
        Me.lbLicenseLevel.Text = "license level"
        '
        'fAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gradient_2_Grey
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(709, 408)
        Me.Controls.Add(Me.lbLicenseLevel)
        Me.Controls.Add(Me.lbLicenseKey)
        Me.Controls.Add(Me.lbSerial)
        Me.Controls.Add(Me.lbCopyRight)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbAppName)
        Me.Controls.Add(Me.lbDescription)
        Me.Controls.Add(Me.picCylaZa)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "fAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fAbout"
        CType(Me.picCylaZa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picCylaZa As System.Windows.Forms.PictureBox
    Friend WithEvents lbDescription As System.Windows.Forms.Label
    Friend WithEvents lbAppName As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lbCopyRight As System.Windows.Forms.Label
    Friend WithEvents lbSerial As System.Windows.Forms.Label
    Friend WithEvents lbLicenseKey As System.Windows.Forms.Label
    Friend WithEvents lbLicenseLevel As System.Windows.Forms.Label
End Class
