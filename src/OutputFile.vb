Public Class OutputFile
    ''' <summary>
    ''' Stays False until OutputFile_Load has filled the text box, so SaveSettings cannot write an
    ''' empty template over the stored one.
    ''' </summary>
    Dim bolFormIsLoaded As Boolean = False

    Private Sub SaveSettings()
        Try
            If bolFormIsLoaded Then
                My.Settings.OutputString = txtOutputString.Text
                My.Settings.Save()
            End If
        Catch ex As Exception
            MsgBox("Error saving settings: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub LoadSettings()
        Try
            ' The template that EM.OutputStatusToFile fills.
            txtOutputString.Text = My.Settings.OutputString
        Catch ex As Exception
            MsgBox("Error loading settings: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub OutputFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        LoadSettings()
        bolFormIsLoaded = True
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.Click
        SaveSettings()
        Me.Close()
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
End Class
