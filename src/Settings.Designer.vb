<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.butEditOutput = New System.Windows.Forms.Button
        Me.butBrowseTextFile = New System.Windows.Forms.Button
        Me.txtOutputFile = New System.Windows.Forms.TextBox
        Me.chkWriteToFile = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.numCheckFrequency = New System.Windows.Forms.NumericUpDown
        Me.chkCheckStatus = New System.Windows.Forms.CheckBox
        Me.chkRestartIfNotRunning = New System.Windows.Forms.CheckBox
        Me.chkAutoRestart = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.numHour = New System.Windows.Forms.NumericUpDown
        Me.butBrowse = New System.Windows.Forms.Button
        Me.numMinute = New System.Windows.Forms.NumericUpDown
        Me.txtExeLocation = New System.Windows.Forms.TextBox
        Me.butOK = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.dlgBrowse = New System.Windows.Forms.OpenFileDialog
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog
        Me.numPlayersGraphMaxItems = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkPlayersGraph = New System.Windows.Forms.CheckBox
        CType(Me.numCheckFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPlayersGraphMaxItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butEditOutput
        '
        Me.butEditOutput.Location = New System.Drawing.Point(46, 178)
        Me.butEditOutput.Name = "butEditOutput"
        Me.butEditOutput.Size = New System.Drawing.Size(156, 23)
        Me.butEditOutput.TabIndex = 71
        Me.butEditOutput.Text = "Edit Output"
        Me.butEditOutput.UseVisualStyleBackColor = True
        '
        'butBrowseTextFile
        '
        Me.butBrowseTextFile.Location = New System.Drawing.Point(364, 156)
        Me.butBrowseTextFile.Name = "butBrowseTextFile"
        Me.butBrowseTextFile.Size = New System.Drawing.Size(28, 20)
        Me.butBrowseTextFile.TabIndex = 70
        Me.butBrowseTextFile.Text = "..."
        Me.butBrowseTextFile.UseVisualStyleBackColor = True
        '
        'txtOutputFile
        '
        Me.txtOutputFile.Enabled = False
        Me.txtOutputFile.Location = New System.Drawing.Point(46, 156)
        Me.txtOutputFile.Name = "txtOutputFile"
        Me.txtOutputFile.Size = New System.Drawing.Size(312, 20)
        Me.txtOutputFile.TabIndex = 69
        '
        'chkWriteToFile
        '
        Me.chkWriteToFile.AutoSize = True
        Me.chkWriteToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWriteToFile.Location = New System.Drawing.Point(29, 135)
        Me.chkWriteToFile.Name = "chkWriteToFile"
        Me.chkWriteToFile.Size = New System.Drawing.Size(173, 17)
        Me.chkWriteToFile.TabIndex = 68
        Me.chkWriteToFile.Text = "Write information to a file:"
        Me.chkWriteToFile.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(253, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "seconds"
        '
        'numCheckFrequency
        '
        Me.numCheckFrequency.Location = New System.Drawing.Point(191, 90)
        Me.numCheckFrequency.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numCheckFrequency.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numCheckFrequency.Name = "numCheckFrequency"
        Me.numCheckFrequency.Size = New System.Drawing.Size(56, 20)
        Me.numCheckFrequency.TabIndex = 65
        Me.numCheckFrequency.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkCheckStatus
        '
        Me.chkCheckStatus.AutoSize = True
        Me.chkCheckStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCheckStatus.Location = New System.Drawing.Point(12, 91)
        Me.chkCheckStatus.Name = "chkCheckStatus"
        Me.chkCheckStatus.Size = New System.Drawing.Size(178, 17)
        Me.chkCheckStatus.TabIndex = 64
        Me.chkCheckStatus.Text = "Check server status, every"
        Me.chkCheckStatus.UseVisualStyleBackColor = True
        '
        'chkRestartIfNotRunning
        '
        Me.chkRestartIfNotRunning.AutoSize = True
        Me.chkRestartIfNotRunning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRestartIfNotRunning.Location = New System.Drawing.Point(29, 114)
        Me.chkRestartIfNotRunning.Name = "chkRestartIfNotRunning"
        Me.chkRestartIfNotRunning.Size = New System.Drawing.Size(272, 17)
        Me.chkRestartIfNotRunning.TabIndex = 67
        Me.chkRestartIfNotRunning.Text = "Automatically restart if server is not running"
        Me.chkRestartIfNotRunning.UseVisualStyleBackColor = True
        '
        'chkAutoRestart
        '
        Me.chkAutoRestart.AutoSize = True
        Me.chkAutoRestart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoRestart.Location = New System.Drawing.Point(12, 59)
        Me.chkAutoRestart.Name = "chkAutoRestart"
        Me.chkAutoRestart.Size = New System.Drawing.Size(160, 17)
        Me.chkAutoRestart.TabIndex = 60
        Me.chkAutoRestart.Text = "Automatically restart, at"
        Me.chkAutoRestart.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(224, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 13)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = ":"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 13)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "Server Executable:"
        '
        'numHour
        '
        Me.numHour.Location = New System.Drawing.Point(178, 56)
        Me.numHour.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numHour.Name = "numHour"
        Me.numHour.Size = New System.Drawing.Size(44, 20)
        Me.numHour.TabIndex = 61
        Me.numHour.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'butBrowse
        '
        Me.butBrowse.Location = New System.Drawing.Point(364, 26)
        Me.butBrowse.Name = "butBrowse"
        Me.butBrowse.Size = New System.Drawing.Size(28, 20)
        Me.butBrowse.TabIndex = 59
        Me.butBrowse.Text = "..."
        Me.butBrowse.UseVisualStyleBackColor = True
        '
        'numMinute
        '
        Me.numMinute.Location = New System.Drawing.Point(238, 56)
        Me.numMinute.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numMinute.Name = "numMinute"
        Me.numMinute.Size = New System.Drawing.Size(44, 20)
        Me.numMinute.TabIndex = 63
        '
        'txtExeLocation
        '
        Me.txtExeLocation.Enabled = False
        Me.txtExeLocation.Location = New System.Drawing.Point(12, 26)
        Me.txtExeLocation.Name = "txtExeLocation"
        Me.txtExeLocation.Size = New System.Drawing.Size(346, 20)
        Me.txtExeLocation.TabIndex = 58
        '
        'butOK
        '
        Me.butOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.Location = New System.Drawing.Point(85, 271)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(110, 38)
        Me.butOK.TabIndex = 73
        Me.butOK.Text = "Save && Close"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butClose.Location = New System.Drawing.Point(208, 271)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(110, 38)
        Me.butClose.TabIndex = 74
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'dlgBrowse
        '
        Me.dlgBrowse.FileName = "OpenFileDialog1"
        '
        'numPlayersGraphMaxItems
        '
        Me.numPlayersGraphMaxItems.Location = New System.Drawing.Point(208, 236)
        Me.numPlayersGraphMaxItems.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numPlayersGraphMaxItems.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numPlayersGraphMaxItems.Name = "numPlayersGraphMaxItems"
        Me.numPlayersGraphMaxItems.Size = New System.Drawing.Size(56, 20)
        Me.numPlayersGraphMaxItems.TabIndex = 75
        Me.numPlayersGraphMaxItems.Value = New Decimal(New Integer() {8640, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 238)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(189, 13)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Maximum items in players graph:"
        '
        'chkPlayersGraph
        '
        Me.chkPlayersGraph.AutoSize = True
        Me.chkPlayersGraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlayersGraph.Location = New System.Drawing.Point(12, 218)
        Me.chkPlayersGraph.Name = "chkPlayersGraph"
        Me.chkPlayersGraph.Size = New System.Drawing.Size(175, 17)
        Me.chkPlayersGraph.TabIndex = 77
        Me.chkPlayersGraph.Text = "Show players online graph"
        Me.chkPlayersGraph.UseVisualStyleBackColor = True
        '
        'Settings
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(404, 322)
        Me.Controls.Add(Me.chkPlayersGraph)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numPlayersGraphMaxItems)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butEditOutput)
        Me.Controls.Add(Me.butBrowseTextFile)
        Me.Controls.Add(Me.txtOutputFile)
        Me.Controls.Add(Me.chkWriteToFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numCheckFrequency)
        Me.Controls.Add(Me.chkCheckStatus)
        Me.Controls.Add(Me.chkRestartIfNotRunning)
        Me.Controls.Add(Me.chkAutoRestart)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numHour)
        Me.Controls.Add(Me.butBrowse)
        Me.Controls.Add(Me.numMinute)
        Me.Controls.Add(Me.txtExeLocation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        CType(Me.numCheckFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPlayersGraphMaxItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butEditOutput As System.Windows.Forms.Button
    Friend WithEvents butBrowseTextFile As System.Windows.Forms.Button
    Friend WithEvents txtOutputFile As System.Windows.Forms.TextBox
    Friend WithEvents chkWriteToFile As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numCheckFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkCheckStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkRestartIfNotRunning As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRestart As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents butBrowse As System.Windows.Forms.Button
    Friend WithEvents numMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtExeLocation As System.Windows.Forms.TextBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents dlgBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents numPlayersGraphMaxItems As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkPlayersGraph As System.Windows.Forms.CheckBox
End Class
