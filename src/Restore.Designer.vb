<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Restore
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Restore))
Me.Label1 = New System.Windows.Forms.Label
Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
Me.butClose = New System.Windows.Forms.Button
Me.butRestore = New System.Windows.Forms.Button
Me.Panel1 = New System.Windows.Forms.Panel
Me.Panel2 = New System.Windows.Forms.Panel
Me.chkChatLog = New System.Windows.Forms.CheckBox
Me.chkChatLogFull = New System.Windows.Forms.CheckBox
Me.chkClanMap = New System.Windows.Forms.CheckBox
Me.chkPlayerBases = New System.Windows.Forms.CheckBox
Me.chkServerConfig = New System.Windows.Forms.CheckBox
Me.Label2 = New System.Windows.Forms.Label
Me.dlgBrowse = New System.Windows.Forms.FolderBrowserDialog
Me.TableLayoutPanel1.SuspendLayout()
Me.Panel1.SuspendLayout()
Me.Panel2.SuspendLayout()
Me.SuspendLayout()
'
'Label1
'
Me.Label1.BackColor = System.Drawing.Color.White
Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.Location = New System.Drawing.Point(0, 0)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(272, 26)
Me.Label1.TabIndex = 0
Me.Label1.Text = "Restore"
'
'TableLayoutPanel1
'
Me.TableLayoutPanel1.ColumnCount = 2
Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
Me.TableLayoutPanel1.Controls.Add(Me.butClose, 1, 2)
Me.TableLayoutPanel1.Controls.Add(Me.butRestore, 0, 2)
Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
Me.TableLayoutPanel1.RowCount = 3
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
Me.TableLayoutPanel1.Size = New System.Drawing.Size(272, 262)
Me.TableLayoutPanel1.TabIndex = 1
'
'butClose
'
Me.butClose.Location = New System.Drawing.Point(146, 213)
Me.butClose.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
Me.butClose.Name = "butClose"
Me.butClose.Size = New System.Drawing.Size(106, 35)
Me.butClose.TabIndex = 7
Me.butClose.Text = "Close"
Me.butClose.UseVisualStyleBackColor = True
'
'butRestore
'
Me.butRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.butRestore.Location = New System.Drawing.Point(20, 213)
Me.butRestore.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
Me.butRestore.Name = "butRestore"
Me.butRestore.Size = New System.Drawing.Size(106, 35)
Me.butRestore.TabIndex = 6
Me.butRestore.Text = "Restore"
Me.butRestore.UseVisualStyleBackColor = True
'
'Panel1
'
Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
Me.Panel1.Controls.Add(Me.Label1)
Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
Me.Panel1.Location = New System.Drawing.Point(0, 0)
Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
Me.Panel1.Name = "Panel1"
Me.Panel1.Size = New System.Drawing.Size(272, 26)
Me.Panel1.TabIndex = 0
'
'Panel2
'
Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 2)
Me.Panel2.Controls.Add(Me.chkChatLog)
Me.Panel2.Controls.Add(Me.chkChatLogFull)
Me.Panel2.Controls.Add(Me.chkClanMap)
Me.Panel2.Controls.Add(Me.chkPlayerBases)
Me.Panel2.Controls.Add(Me.chkServerConfig)
Me.Panel2.Controls.Add(Me.Label2)
Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
Me.Panel2.Location = New System.Drawing.Point(0, 26)
Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
Me.Panel2.Name = "Panel2"
Me.Panel2.Size = New System.Drawing.Size(272, 184)
Me.Panel2.TabIndex = 1
'
'chkChatLog
'
Me.chkChatLog.AutoSize = True
Me.chkChatLog.Location = New System.Drawing.Point(15, 112)
Me.chkChatLog.Name = "chkChatLog"
Me.chkChatLog.Size = New System.Drawing.Size(159, 17)
Me.chkChatLog.TabIndex = 5
Me.chkChatLog.Text = "Current chat log (chatlog.txt)"
Me.chkChatLog.UseVisualStyleBackColor = True
'
'chkChatLogFull
'
Me.chkChatLogFull.AutoSize = True
Me.chkChatLogFull.Location = New System.Drawing.Point(15, 135)
Me.chkChatLogFull.Name = "chkChatLogFull"
Me.chkChatLogFull.Size = New System.Drawing.Size(154, 17)
Me.chkChatLogFull.TabIndex = 4
Me.chkChatLogFull.Text = "Full chat log (chatlogfull.txt)"
Me.chkChatLogFull.UseVisualStyleBackColor = True
'
'chkClanMap
'
Me.chkClanMap.AutoSize = True
Me.chkClanMap.Location = New System.Drawing.Point(15, 89)
Me.chkClanMap.Name = "chkClanMap"
Me.chkClanMap.Size = New System.Drawing.Size(133, 17)
Me.chkClanMap.TabIndex = 3
Me.chkClanMap.Text = "Clan map (clanmap.txt)"
Me.chkClanMap.UseVisualStyleBackColor = True
'
'chkPlayerBases
'
Me.chkPlayerBases.AutoSize = True
Me.chkPlayerBases.Location = New System.Drawing.Point(15, 66)
Me.chkPlayerBases.Name = "chkPlayerBases"
Me.chkPlayerBases.Size = New System.Drawing.Size(170, 17)
Me.chkPlayerBases.TabIndex = 2
Me.chkPlayerBases.Text = "Player bases (universemulti.txt)"
Me.chkPlayerBases.UseVisualStyleBackColor = True
'
'chkServerConfig
'
Me.chkServerConfig.AutoSize = True
Me.chkServerConfig.Location = New System.Drawing.Point(15, 43)
Me.chkServerConfig.Name = "chkServerConfig"
Me.chkServerConfig.Size = New System.Drawing.Size(171, 17)
Me.chkServerConfig.TabIndex = 1
Me.chkServerConfig.Text = "Server configuration (text2.dat)"
Me.chkServerConfig.UseVisualStyleBackColor = True
'
'Label2
'
Me.Label2.AutoSize = True
Me.Label2.Location = New System.Drawing.Point(12, 12)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(209, 13)
Me.Label2.TabIndex = 0
Me.Label2.Text = "Please select the items you wish to restore."
'
'Restore
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(272, 262)
Me.Controls.Add(Me.TableLayoutPanel1)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "Restore"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Restore"
Me.TableLayoutPanel1.ResumeLayout(False)
Me.Panel1.ResumeLayout(False)
Me.Panel2.ResumeLayout(False)
Me.Panel2.PerformLayout()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkServerConfig As System.Windows.Forms.CheckBox
    Friend WithEvents chkClanMap As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlayerBases As System.Windows.Forms.CheckBox
    Friend WithEvents chkChatLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkChatLogFull As System.Windows.Forms.CheckBox
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents butRestore As System.Windows.Forms.Button
    Friend WithEvents dlgBrowse As System.Windows.Forms.FolderBrowserDialog
End Class
