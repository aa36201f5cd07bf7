' Forms and My.Settings are shared, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestSupport
    Friend Const Text2Dat As String = "199=Other" & vbCrLf & "200=Test Server" & vbCrLf & "952=16" & vbCrLf
    Friend Const PlayersTxt As String = "2,Ann,1,2,3,Bob <b>,4,5,6"
    Friend Const UniverseTxt As String = "-Station,id=1,name=Alpha,sx=1,sy=2,sz=3,x=10,y=20,z=30,type=1" & vbLf &
                                         "-Player,id=9" & vbLf &
                                         "-Station,id=2,name=,sx=4,sy=5,sz=6,x=40,y=50,z=60,type=12" & vbLf

    ''' <summary>
    ''' Makes a new folder holding the files given as name and content pairs, and returns its path
    ''' with the trailing separator.
    ''' </summary>
    Friend Function NewFolder(ParamArray nameAndContent() As String) As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(strPath)
        For I As Integer = 0 To nameAndContent.Length - 2 Step 2
            File.WriteAllText(strPath & nameAndContent(I), nameAndContent(I + 1))
        Next
        Return strPath
    End Function

    ''' <summary>
    ''' A server folder of test files with the game server stand-in, which My.Settings.ExeLocation
    ''' then names.
    ''' </summary>
    Friend Function NewServerFolder() As String
        Dim strPath As String = NewFolder("text2.dat", Text2Dat, "players.txt", PlayersTxt, "universemulti.txt", UniverseTxt)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GameServer.exe"), strPath & "GameServer.exe")
        My.Settings.ExeLocation = strPath & "GameServer.exe"
        Return strPath
    End Function
End Module

''' <summary>
''' Answers the modal dialogs that the code under test opens: a timer on the test's thread finds
''' each one in Application.OpenForms, notes its type and clicks the button that reads the next
''' answer, or closes it.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable
    Private WithEvents tmrAnswer As New Timer With {.Interval = 100}
    Private ReadOnly colAnswers As Queue(Of String)
    Private ReadOnly colSeen As New List(Of Form)
    Public ReadOnly Answered As New List(Of String)

    Public Sub New(ParamArray answers() As String)
        colAnswers = New Queue(Of String)(answers)
        tmrAnswer.Start()
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not frm.Modal OrElse colSeen.Contains(frm) Then Continue For
            colSeen.Add(frm)
            Answered.Add(frm.GetType().Name)
            Dim strAnswer As String = If(colAnswers.Count > 0, colAnswers.Dequeue(), "")
            Dim butAnswer As Button = FindButton(frm, strAnswer)
            If butAnswer Is Nothing Then frm.Close() Else butAnswer.PerformClick()
        Next
    End Sub

    Private Function FindButton(ByVal ctlParent As Control, ByVal strText As String) As Button
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is Button AndAlso ctl.Text.Replace("&", "") = strText Then Return DirectCast(ctl, Button)
            Dim butFound As Button = FindButton(ctl, strText)
            If butFound IsNot Nothing Then Return butFound
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Dispose()
    End Sub
End Class
