<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.DownloadTool = New System.Windows.Forms.GroupBox()
        Me.AbortDownload = New System.Windows.Forms.Button()
        Me.StartDownload = New System.Windows.Forms.Button()
        Me.StartPrepare = New System.Windows.Forms.Button()
        Me.AbortPrepare = New System.Windows.Forms.Button()
        Me.Check2Ok = New System.Windows.Forms.Label()
        Me.CheckOk = New System.Windows.Forms.Label()
        Me.SetPS = New System.Windows.Forms.Button()
        Me.DownloadPS = New System.Windows.Forms.Button()
        Me.WebCheckPs = New System.Windows.Forms.Button()
        Me.WebPs_ver = New System.Windows.Forms.TextBox()
        Me.CheckPS = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OpenBtn = New System.Windows.Forms.Button()
        Me.DownloadBtn = New System.Windows.Forms.Button()
        Me.Version = New System.Windows.Forms.ComboBox()
        Me.Firmware = New System.Windows.Forms.ComboBox()
        Me.Console = New System.Windows.Forms.ComboBox()
        Me.PrepareTool = New System.Windows.Forms.GroupBox()
        Me.formatFat = New System.Windows.Forms.CheckBox()
        Me.PrepareUSB = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Disks = New System.Windows.Forms.ComboBox()
        Me.Log1 = New System.Windows.Forms.TextBox()
        Me.Updater = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgPrec = New System.Windows.Forms.Label()
        Me.PS5Work = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.T_Update = New System.Windows.Forms.Timer(Me.components)
        Me.Fw_Exists = New System.Windows.Forms.Timer(Me.components)
        Me.GodMode = New System.Windows.Forms.Timer(Me.components)
        Me.GMOFF = New System.Windows.Forms.Timer(Me.components)
        Me.Cleaner = New System.Windows.Forms.Timer(Me.components)
        Me.PS4Work = New System.ComponentModel.BackgroundWorker()
        Me.PS3Work = New System.ComponentModel.BackgroundWorker()
        Me.PSPWork = New System.ComponentModel.BackgroundWorker()
        Me.DownloadTool.SuspendLayout()
        Me.PrepareTool.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DownloadTool
        '
        Me.DownloadTool.Controls.Add(Me.AbortDownload)
        Me.DownloadTool.Controls.Add(Me.StartDownload)
        Me.DownloadTool.Controls.Add(Me.StartPrepare)
        Me.DownloadTool.Controls.Add(Me.AbortPrepare)
        Me.DownloadTool.Controls.Add(Me.Check2Ok)
        Me.DownloadTool.Controls.Add(Me.CheckOk)
        Me.DownloadTool.Controls.Add(Me.SetPS)
        Me.DownloadTool.Controls.Add(Me.DownloadPS)
        Me.DownloadTool.Controls.Add(Me.WebCheckPs)
        Me.DownloadTool.Controls.Add(Me.WebPs_ver)
        Me.DownloadTool.Controls.Add(Me.CheckPS)
        Me.DownloadTool.Controls.Add(Me.Label4)
        Me.DownloadTool.Controls.Add(Me.Label3)
        Me.DownloadTool.Controls.Add(Me.Label2)
        Me.DownloadTool.Controls.Add(Me.OpenBtn)
        Me.DownloadTool.Controls.Add(Me.DownloadBtn)
        Me.DownloadTool.Controls.Add(Me.Version)
        Me.DownloadTool.Controls.Add(Me.Firmware)
        Me.DownloadTool.Controls.Add(Me.Console)
        Me.DownloadTool.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DownloadTool.Location = New System.Drawing.Point(16, 12)
        Me.DownloadTool.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.DownloadTool.Name = "DownloadTool"
        Me.DownloadTool.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.DownloadTool.Size = New System.Drawing.Size(510, 167)
        Me.DownloadTool.TabIndex = 0
        Me.DownloadTool.TabStop = False
        Me.DownloadTool.Text = "Download Tool:"
        '
        'AbortDownload
        '
        Me.AbortDownload.Location = New System.Drawing.Point(463, 0)
        Me.AbortDownload.Name = "AbortDownload"
        Me.AbortDownload.Size = New System.Drawing.Size(39, 23)
        Me.AbortDownload.TabIndex = 16
        Me.AbortDownload.Text = "CD"
        Me.AbortDownload.UseVisualStyleBackColor = True
        Me.AbortDownload.Visible = False
        '
        'StartDownload
        '
        Me.StartDownload.Location = New System.Drawing.Point(420, 0)
        Me.StartDownload.Name = "StartDownload"
        Me.StartDownload.Size = New System.Drawing.Size(37, 23)
        Me.StartDownload.TabIndex = 7
        Me.StartDownload.Text = "SD"
        Me.StartDownload.UseVisualStyleBackColor = True
        Me.StartDownload.Visible = False
        '
        'StartPrepare
        '
        Me.StartPrepare.Location = New System.Drawing.Point(382, 0)
        Me.StartPrepare.Name = "StartPrepare"
        Me.StartPrepare.Size = New System.Drawing.Size(32, 23)
        Me.StartPrepare.TabIndex = 15
        Me.StartPrepare.Text = "SP"
        Me.StartPrepare.UseVisualStyleBackColor = True
        Me.StartPrepare.Visible = False
        '
        'AbortPrepare
        '
        Me.AbortPrepare.Location = New System.Drawing.Point(336, 0)
        Me.AbortPrepare.Name = "AbortPrepare"
        Me.AbortPrepare.Size = New System.Drawing.Size(40, 23)
        Me.AbortPrepare.TabIndex = 7
        Me.AbortPrepare.Text = "CP"
        Me.AbortPrepare.UseVisualStyleBackColor = True
        Me.AbortPrepare.Visible = False
        '
        'Check2Ok
        '
        Me.Check2Ok.AutoSize = True
        Me.Check2Ok.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Check2Ok.ForeColor = System.Drawing.Color.DarkGreen
        Me.Check2Ok.Location = New System.Drawing.Point(318, 46)
        Me.Check2Ok.Name = "Check2Ok"
        Me.Check2Ok.Size = New System.Drawing.Size(22, 22)
        Me.Check2Ok.TabIndex = 14
        Me.Check2Ok.Text = "✓"
        Me.Check2Ok.Visible = False
        '
        'CheckOk
        '
        Me.CheckOk.AutoSize = True
        Me.CheckOk.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckOk.ForeColor = System.Drawing.Color.DarkGreen
        Me.CheckOk.Location = New System.Drawing.Point(303, 73)
        Me.CheckOk.Name = "CheckOk"
        Me.CheckOk.Size = New System.Drawing.Size(22, 22)
        Me.CheckOk.TabIndex = 13
        Me.CheckOk.Text = "✓"
        Me.CheckOk.Visible = False
        '
        'SetPS
        '
        Me.SetPS.Enabled = False
        Me.SetPS.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.SetPS.Location = New System.Drawing.Point(447, 129)
        Me.SetPS.Name = "SetPS"
        Me.SetPS.Size = New System.Drawing.Size(44, 20)
        Me.SetPS.TabIndex = 12
        Me.SetPS.Text = "Open"
        Me.SetPS.UseVisualStyleBackColor = True
        '
        'DownloadPS
        '
        Me.DownloadPS.Enabled = False
        Me.DownloadPS.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DownloadPS.Location = New System.Drawing.Point(366, 129)
        Me.DownloadPS.Name = "DownloadPS"
        Me.DownloadPS.Size = New System.Drawing.Size(75, 20)
        Me.DownloadPS.TabIndex = 11
        Me.DownloadPS.Text = "Download"
        Me.DownloadPS.UseVisualStyleBackColor = True
        '
        'WebCheckPs
        '
        Me.WebCheckPs.Enabled = False
        Me.WebCheckPs.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.WebCheckPs.Location = New System.Drawing.Point(294, 129)
        Me.WebCheckPs.Name = "WebCheckPs"
        Me.WebCheckPs.Size = New System.Drawing.Size(65, 20)
        Me.WebCheckPs.TabIndex = 10
        Me.WebCheckPs.Text = "Check"
        Me.WebCheckPs.UseVisualStyleBackColor = True
        '
        'WebPs_ver
        '
        Me.WebPs_ver.Enabled = False
        Me.WebPs_ver.Location = New System.Drawing.Point(158, 128)
        Me.WebPs_ver.Name = "WebPs_ver"
        Me.WebPs_ver.Size = New System.Drawing.Size(122, 21)
        Me.WebPs_ver.TabIndex = 9
        '
        'CheckPS
        '
        Me.CheckPS.AutoSize = True
        Me.CheckPS.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckPS.Location = New System.Drawing.Point(17, 130)
        Me.CheckPS.Name = "CheckPS"
        Me.CheckPS.Size = New System.Drawing.Size(137, 16)
        Me.CheckPS.TabIndex = 8
        Me.CheckPS.Text = "Check latest version"
        Me.CheckPS.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 76)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Version:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 50)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Firmware:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 22)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Console:"
        '
        'OpenBtn
        '
        Me.OpenBtn.Location = New System.Drawing.Point(354, 79)
        Me.OpenBtn.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.OpenBtn.Name = "OpenBtn"
        Me.OpenBtn.Size = New System.Drawing.Size(137, 23)
        Me.OpenBtn.TabIndex = 4
        Me.OpenBtn.Text = "Open"
        Me.OpenBtn.UseVisualStyleBackColor = True
        '
        'DownloadBtn
        '
        Me.DownloadBtn.Enabled = False
        Me.DownloadBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DownloadBtn.ForeColor = System.Drawing.Color.Blue
        Me.DownloadBtn.Location = New System.Drawing.Point(354, 39)
        Me.DownloadBtn.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.DownloadBtn.Name = "DownloadBtn"
        Me.DownloadBtn.Size = New System.Drawing.Size(137, 34)
        Me.DownloadBtn.TabIndex = 3
        Me.DownloadBtn.Text = "[ Download ]"
        Me.DownloadBtn.UseVisualStyleBackColor = True
        '
        'Version
        '
        Me.Version.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Version.Enabled = False
        Me.Version.FormattingEnabled = True
        Me.Version.Location = New System.Drawing.Point(106, 73)
        Me.Version.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(189, 21)
        Me.Version.TabIndex = 2
        '
        'Firmware
        '
        Me.Firmware.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Firmware.Enabled = False
        Me.Firmware.FormattingEnabled = True
        Me.Firmware.Location = New System.Drawing.Point(106, 46)
        Me.Firmware.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Firmware.Name = "Firmware"
        Me.Firmware.Size = New System.Drawing.Size(204, 21)
        Me.Firmware.TabIndex = 1
        '
        'Console
        '
        Me.Console.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Console.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Console.FormattingEnabled = True
        Me.Console.Items.AddRange(New Object() {"PlayStation 5 - [PS5]", "PlayStation 4 - [PS4]", "PlayStation 3 - [PS3]", "PlayStation Vita - [PSV]", "PlayStation Portable - [PSP]"})
        Me.Console.Location = New System.Drawing.Point(106, 19)
        Me.Console.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Console.Name = "Console"
        Me.Console.Size = New System.Drawing.Size(222, 21)
        Me.Console.TabIndex = 0
        '
        'PrepareTool
        '
        Me.PrepareTool.Controls.Add(Me.formatFat)
        Me.PrepareTool.Controls.Add(Me.PrepareUSB)
        Me.PrepareTool.Controls.Add(Me.Label1)
        Me.PrepareTool.Controls.Add(Me.Button1)
        Me.PrepareTool.Controls.Add(Me.Disks)
        Me.PrepareTool.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.PrepareTool.Location = New System.Drawing.Point(16, 185)
        Me.PrepareTool.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.PrepareTool.Name = "PrepareTool"
        Me.PrepareTool.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.PrepareTool.Size = New System.Drawing.Size(510, 107)
        Me.PrepareTool.TabIndex = 1
        Me.PrepareTool.TabStop = False
        '
        'formatFat
        '
        Me.formatFat.AutoSize = True
        Me.formatFat.Location = New System.Drawing.Point(94, 67)
        Me.formatFat.Name = "formatFat"
        Me.formatFat.Size = New System.Drawing.Size(201, 17)
        Me.formatFat.TabIndex = 4
        Me.formatFat.Text = "Format: FAT32 (Max 32GB)"
        Me.formatFat.UseVisualStyleBackColor = True
        '
        'PrepareUSB
        '
        Me.PrepareUSB.Enabled = False
        Me.PrepareUSB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrepareUSB.ForeColor = System.Drawing.Color.Crimson
        Me.PrepareUSB.Location = New System.Drawing.Point(318, 56)
        Me.PrepareUSB.Name = "PrepareUSB"
        Me.PrepareUSB.Size = New System.Drawing.Size(173, 37)
        Me.PrepareUSB.TabIndex = 3
        Me.PrepareUSB.Text = "[ Prepare USB Drive ]"
        Me.PrepareUSB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Drive:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(441, 19)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Disks
        '
        Me.Disks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Disks.FormattingEnabled = True
        Me.Disks.Location = New System.Drawing.Point(139, 20)
        Me.Disks.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Disks.Name = "Disks"
        Me.Disks.Size = New System.Drawing.Size(292, 21)
        Me.Disks.TabIndex = 0
        '
        'Log1
        '
        Me.Log1.Enabled = False
        Me.Log1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Log1.Location = New System.Drawing.Point(16, 298)
        Me.Log1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Log1.Name = "Log1"
        Me.Log1.Size = New System.Drawing.Size(510, 22)
        Me.Log1.TabIndex = 2
        '
        'Updater
        '
        Me.Updater.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Updater.Location = New System.Drawing.Point(429, 325)
        Me.Updater.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Updater.Name = "Updater"
        Me.Updater.Size = New System.Drawing.Size(97, 23)
        Me.Updater.TabIndex = 3
        Me.Updater.Text = "Check Update"
        Me.Updater.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 325)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(338, 19)
        Me.ProgressBar1.TabIndex = 4
        '
        'ProgPrec
        '
        Me.ProgPrec.AutoSize = True
        Me.ProgPrec.Location = New System.Drawing.Point(360, 327)
        Me.ProgPrec.Name = "ProgPrec"
        Me.ProgPrec.Size = New System.Drawing.Size(49, 13)
        Me.ProgPrec.TabIndex = 5
        Me.ProgPrec.Text = "[ 0% ]"
        '
        'PS5Work
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 350)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(510, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'T_Update
        '
        Me.T_Update.Interval = 4000
        '
        'Fw_Exists
        '
        Me.Fw_Exists.Enabled = True
        Me.Fw_Exists.Interval = 650
        '
        'GodMode
        '
        Me.GodMode.Interval = 5000
        '
        'GMOFF
        '
        Me.GMOFF.Interval = 15000
        '
        'Cleaner
        '
        Me.Cleaner.Interval = 1000
        '
        'PS4Work
        '
        '
        'PS3Work
        '
        '
        'PSPWork
        '
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(540, 394)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ProgPrec)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Updater)
        Me.Controls.Add(Me.Log1)
        Me.Controls.Add(Me.PrepareTool)
        Me.Controls.Add(Me.DownloadTool)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorreMex v1.47"
        Me.DownloadTool.ResumeLayout(False)
        Me.DownloadTool.PerformLayout()
        Me.PrepareTool.ResumeLayout(False)
        Me.PrepareTool.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DownloadTool As GroupBox
    Friend WithEvents Version As ComboBox
    Friend WithEvents Firmware As ComboBox
    Friend WithEvents Console As ComboBox
    Friend WithEvents OpenBtn As Button
    Friend WithEvents DownloadBtn As Button
    Friend WithEvents PrepareTool As GroupBox
    Friend WithEvents Disks As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Log1 As TextBox
    Friend WithEvents Updater As Button
    Friend WithEvents PrepareUSB As Button
    Friend WithEvents formatFat As CheckBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ProgPrec As Label
    Friend WithEvents PS5Work As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents WebCheckPs As Button
    Friend WithEvents WebPs_ver As TextBox
    Friend WithEvents CheckPS As CheckBox
    Friend WithEvents DownloadPS As Button
    Friend WithEvents SetPS As Button
    Friend WithEvents T_Update As Timer
    Friend WithEvents CheckOk As Label
    Friend WithEvents Fw_Exists As Timer
    Friend WithEvents Check2Ok As Label
    Friend WithEvents GodMode As Timer
    Friend WithEvents GMOFF As Timer
    Friend WithEvents Cleaner As Timer
    Friend WithEvents PS4Work As System.ComponentModel.BackgroundWorker
    Friend WithEvents PS3Work As System.ComponentModel.BackgroundWorker
    Friend WithEvents PSPWork As System.ComponentModel.BackgroundWorker
    Friend WithEvents AbortPrepare As Button
    Friend WithEvents StartPrepare As Button
    Friend WithEvents StartDownload As Button
    Friend WithEvents AbortDownload As Button
End Class
