<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.butStart = New System.Windows.Forms.Button
        Me.butStop = New System.Windows.Forms.Button
        Me.butSettings = New System.Windows.Forms.Button
        Me.butBackup = New System.Windows.Forms.Button
        Me.butRestore = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblServerName = New System.Windows.Forms.Label
        Me.lblPlayers = New System.Windows.Forms.Label
        Me.lblUpTime = New System.Windows.Forms.Label
        Me.lblNextRestart = New System.Windows.Forms.Label
        Me.lblIP4Address = New System.Windows.Forms.Label
        Me.lblExternalIP = New System.Windows.Forms.Label
        Me.lstPlayers = New EMServerManager.ListViewFlickerFree
        Me.colPlayerName = New System.Windows.Forms.ColumnHeader
        Me.colPlayerSX = New System.Windows.Forms.ColumnHeader
        Me.colPlayerSY = New System.Windows.Forms.ColumnHeader
        Me.colPlayerSZ = New System.Windows.Forms.ColumnHeader
        Me.lstBases = New EMServerManager.ListViewFlickerFree
        Me.colBaseID = New System.Windows.Forms.ColumnHeader
        Me.colBaseName = New System.Windows.Forms.ColumnHeader
        Me.colBaseSX = New System.Windows.Forms.ColumnHeader
        Me.colBaseSY = New System.Windows.Forms.ColumnHeader
        Me.colBaseSZ = New System.Windows.Forms.ColumnHeader
        Me.colBaseX = New System.Windows.Forms.ColumnHeader
        Me.colBaseY = New System.Windows.Forms.ColumnHeader
        Me.colBaseZ = New System.Windows.Forms.ColumnHeader
        Me.colBaseType = New System.Windows.Forms.ColumnHeader
        Me.picPlayersGraph = New System.Windows.Forms.PictureBox
        Me.tmrCheckStatus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picPlayersGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butStart
        '
        Me.butStart.Location = New System.Drawing.Point(12, 12)
        Me.butStart.Name = "butStart"
        Me.butStart.Size = New System.Drawing.Size(100, 30)
        Me.butStart.TabIndex = 0
        Me.butStart.Text = "Start Server"
        Me.butStart.UseVisualStyleBackColor = True
        '
        'butStop
        '
        Me.butStop.Location = New System.Drawing.Point(118, 12)
        Me.butStop.Name = "butStop"
        Me.butStop.Size = New System.Drawing.Size(100, 30)
        Me.butStop.TabIndex = 1
        Me.butStop.Text = "Stop Server"
        Me.butStop.UseVisualStyleBackColor = True
        '
        'butSettings
        '
        Me.butSettings.Location = New System.Drawing.Point(224, 12)
        Me.butSettings.Name = "butSettings"
        Me.butSettings.Size = New System.Drawing.Size(100, 30)
        Me.butSettings.TabIndex = 2
        Me.butSettings.Text = "Settings"
        Me.butSettings.UseVisualStyleBackColor = True
        '
        'butBackup
        '
        Me.butBackup.Location = New System.Drawing.Point(330, 12)
        Me.butBackup.Name = "butBackup"
        Me.butBackup.Size = New System.Drawing.Size(100, 30)
        Me.butBackup.TabIndex = 3
        Me.butBackup.Text = "Backup"
        Me.butBackup.UseVisualStyleBackColor = True
        '
        'butRestore
        '
        Me.butRestore.Location = New System.Drawing.Point(436, 12)
        Me.butRestore.Name = "butRestore"
        Me.butRestore.Size = New System.Drawing.Size(100, 30)
        Me.butRestore.TabIndex = 4
        Me.butRestore.Text = "Restore"
        Me.butRestore.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Status:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Server:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Players:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Uptime:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(340, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Local IP:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(340, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "External IP:"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(100, 56)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(230, 16)
        Me.lblStatus.TabIndex = 11
        '
        'lblServerName
        '
        Me.lblServerName.Location = New System.Drawing.Point(100, 76)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.Size = New System.Drawing.Size(230, 16)
        Me.lblServerName.TabIndex = 12
        '
        'lblPlayers
        '
        Me.lblPlayers.Location = New System.Drawing.Point(100, 96)
        Me.lblPlayers.Name = "lblPlayers"
        Me.lblPlayers.Size = New System.Drawing.Size(230, 16)
        Me.lblPlayers.TabIndex = 13
        '
        'lblUpTime
        '
        Me.lblUpTime.Location = New System.Drawing.Point(100, 116)
        Me.lblUpTime.Name = "lblUpTime"
        Me.lblUpTime.Size = New System.Drawing.Size(230, 16)
        Me.lblUpTime.TabIndex = 14
        '
        'lblNextRestart
        '
        Me.lblNextRestart.Location = New System.Drawing.Point(12, 136)
        Me.lblNextRestart.Name = "lblNextRestart"
        Me.lblNextRestart.Size = New System.Drawing.Size(318, 16)
        Me.lblNextRestart.TabIndex = 15
        '
        'lblIP4Address
        '
        Me.lblIP4Address.Location = New System.Drawing.Point(428, 56)
        Me.lblIP4Address.Name = "lblIP4Address"
        Me.lblIP4Address.Size = New System.Drawing.Size(200, 16)
        Me.lblIP4Address.TabIndex = 16
        '
        'lblExternalIP
        '
        Me.lblExternalIP.Location = New System.Drawing.Point(428, 76)
        Me.lblExternalIP.Name = "lblExternalIP"
        Me.lblExternalIP.Size = New System.Drawing.Size(200, 16)
        Me.lblExternalIP.TabIndex = 17
        '
        'lstPlayers
        '
        Me.lstPlayers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPlayerName, Me.colPlayerSX, Me.colPlayerSY, Me.colPlayerSZ})
        Me.lstPlayers.FullRowSelect = True
        Me.lstPlayers.Location = New System.Drawing.Point(12, 160)
        Me.lstPlayers.MultiSelect = False
        Me.lstPlayers.Name = "lstPlayers"
        Me.lstPlayers.Size = New System.Drawing.Size(616, 130)
        Me.lstPlayers.TabIndex = 18
        Me.lstPlayers.UseCompatibleStateImageBehavior = False
        Me.lstPlayers.View = System.Windows.Forms.View.Details
        '
        'colPlayerName
        '
        Me.colPlayerName.Text = "Name"
        Me.colPlayerName.Width = 160
        '
        'colPlayerSX
        '
        Me.colPlayerSX.Text = "SX"
        Me.colPlayerSX.Width = 60
        '
        'colPlayerSY
        '
        Me.colPlayerSY.Text = "SY"
        Me.colPlayerSY.Width = 60
        '
        'colPlayerSZ
        '
        Me.colPlayerSZ.Text = "SZ"
        Me.colPlayerSZ.Width = 60
        '
        'lstBases
        '
        Me.lstBases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBaseID, Me.colBaseName, Me.colBaseSX, Me.colBaseSY, Me.colBaseSZ, Me.colBaseX, Me.colBaseY, Me.colBaseZ, Me.colBaseType})
        Me.lstBases.FullRowSelect = True
        Me.lstBases.Location = New System.Drawing.Point(12, 300)
        Me.lstBases.MultiSelect = False
        Me.lstBases.Name = "lstBases"
        Me.lstBases.Size = New System.Drawing.Size(616, 150)
        Me.lstBases.TabIndex = 19
        Me.lstBases.UseCompatibleStateImageBehavior = False
        Me.lstBases.View = System.Windows.Forms.View.Details
        '
        'colBaseID
        '
        Me.colBaseID.Text = "ID"
        Me.colBaseID.Width = 50
        '
        'colBaseName
        '
        Me.colBaseName.Text = "Name"
        Me.colBaseName.Width = 140
        '
        'colBaseSX
        '
        Me.colBaseSX.Text = "SX"
        Me.colBaseSX.Width = 50
        '
        'colBaseSY
        '
        Me.colBaseSY.Text = "SY"
        Me.colBaseSY.Width = 50
        '
        'colBaseSZ
        '
        Me.colBaseSZ.Text = "SZ"
        Me.colBaseSZ.Width = 50
        '
        'colBaseX
        '
        Me.colBaseX.Text = "X"
        Me.colBaseX.Width = 60
        '
        'colBaseY
        '
        Me.colBaseY.Text = "Y"
        Me.colBaseY.Width = 60
        '
        'colBaseZ
        '
        Me.colBaseZ.Text = "Z"
        Me.colBaseZ.Width = 60
        '
        'colBaseType
        '
        Me.colBaseType.Text = "Type"
        Me.colBaseType.Width = 120
        '
        'picPlayersGraph
        '
        Me.picPlayersGraph.BackColor = System.Drawing.Color.White
        Me.picPlayersGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPlayersGraph.Location = New System.Drawing.Point(12, 460)
        Me.picPlayersGraph.Name = "picPlayersGraph"
        Me.picPlayersGraph.Size = New System.Drawing.Size(616, 130)
        Me.picPlayersGraph.TabIndex = 20
        Me.picPlayersGraph.TabStop = False
        '
        'tmrClock
        '
        Me.tmrClock.Enabled = True
        Me.tmrClock.Interval = 1000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 602)
        Me.Controls.Add(Me.picPlayersGraph)
        Me.Controls.Add(Me.lstBases)
        Me.Controls.Add(Me.lstPlayers)
        Me.Controls.Add(Me.lblExternalIP)
        Me.Controls.Add(Me.lblIP4Address)
        Me.Controls.Add(Me.lblNextRestart)
        Me.Controls.Add(Me.lblUpTime)
        Me.Controls.Add(Me.lblPlayers)
        Me.Controls.Add(Me.lblServerName)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butRestore)
        Me.Controls.Add(Me.butBackup)
        Me.Controls.Add(Me.butSettings)
        Me.Controls.Add(Me.butStop)
        Me.Controls.Add(Me.butStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EM Server Manager"
        CType(Me.picPlayersGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butStart As System.Windows.Forms.Button
    Friend WithEvents butStop As System.Windows.Forms.Button
    Friend WithEvents butSettings As System.Windows.Forms.Button
    Friend WithEvents butBackup As System.Windows.Forms.Button
    Friend WithEvents butRestore As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblServerName As System.Windows.Forms.Label
    Friend WithEvents lblPlayers As System.Windows.Forms.Label
    Friend WithEvents lblUpTime As System.Windows.Forms.Label
    Friend WithEvents lblNextRestart As System.Windows.Forms.Label
    Friend WithEvents lblIP4Address As System.Windows.Forms.Label
    Friend WithEvents lblExternalIP As System.Windows.Forms.Label
    Friend WithEvents lstPlayers As EMServerManager.ListViewFlickerFree
    Friend WithEvents colPlayerName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPlayerSX As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPlayerSY As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPlayerSZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstBases As EMServerManager.ListViewFlickerFree
    Friend WithEvents colBaseID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseSX As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseSY As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseSZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseX As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseY As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBaseType As System.Windows.Forms.ColumnHeader
    Friend WithEvents picPlayersGraph As System.Windows.Forms.PictureBox
    Friend WithEvents tmrCheckStatus As System.Windows.Forms.Timer
    Friend WithEvents tmrClock As System.Windows.Forms.Timer
End Class
