<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputFile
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtOutputString = New System.Windows.Forms.TextBox
        Me.butOK = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(466, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Placeholders: %Name%, %Status%, %Players%, %MaxPlayers%, %PlayerList%, %BaseList%"
        '
        'txtOutputString
        '
        Me.txtOutputString.AcceptsReturn = True
        Me.txtOutputString.Location = New System.Drawing.Point(12, 40)
        Me.txtOutputString.Multiline = True
        Me.txtOutputString.Name = "txtOutputString"
        Me.txtOutputString.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutputString.Size = New System.Drawing.Size(460, 260)
        Me.txtOutputString.TabIndex = 1
        Me.txtOutputString.WordWrap = False
        '
        'butOK
        '
        Me.butOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.Location = New System.Drawing.Point(125, 312)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(110, 38)
        Me.butOK.TabIndex = 2
        Me.butOK.Text = "Save && Close"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butClose.Location = New System.Drawing.Point(248, 312)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(110, 38)
        Me.butClose.TabIndex = 3
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'OutputFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(484, 362)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.txtOutputString)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OutputFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Output"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOutputString As System.Windows.Forms.TextBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
