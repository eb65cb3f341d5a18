''' <summary>
''' Tests run the updatedirxml form against a local HTTP listener that the fixture starts on port
''' 8093 and sets as the default proxy. Each test works in a fresh current directory seeded with
''' OldList. It then sets or deletes the served data/dirdata.xml, runs the form until it closes, and
''' checks the local list and Label2.
''' </summary>
Public Class UpdateServerFixture
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Folder, "data"))
        UpdateServer.Start(Folder, 8093)
        ' The listener maps only the URL path to a file, so any host requested through this proxy
        ' is answered from Folder.
        System.Net.WebRequest.DefaultWebProxy = New System.Net.WebProxy("http://127.0.0.1:8093/")
    End Sub
End Class

Public Class UpdateDirXmlTests
    Implements IClassFixture(Of UpdateServerFixture)

    Const OldList = "<directories><directory name=""old"" /></directories>"
    Const NewList = "<directories><directory name=""new"" /></directories>"
    Private ReadOnly served As String

    Public Sub New(ByVal server As UpdateServerFixture)
        served = Path.Combine(server.Folder, "data", "dirdata.xml")
        Dim work = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(work)
        Directory.SetCurrentDirectory(work)
        File.WriteAllText("dirdata.xml", OldList)
    End Sub

    <Fact>
    Public Sub UpdateReplacesTheListWithTheServersAndCloses()
        File.WriteAllText(served, NewList)
        File.WriteAllText("dirdatabackup.xml", "stale")
        Application.Run(New updatedirxml())
        Assert.Equal(NewList, File.ReadAllText("dirdata.xml"))
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub FailedDownloadPutsTheBackupBackAndTellsSo(ByVal firstRun As Boolean)
        File.Delete(served)
        ' With no local list there is nothing to restore, so the restore check below is skipped.
        If firstRun Then File.Delete("dirdata.xml")
        Dim form As New updatedirxml()
        Dim hiddenOn As System.Threading.Thread = Nothing
        AddHandler form.Label2.VisibleChanged, Sub() hiddenOn = System.Threading.Thread.CurrentThread
        Application.Run(form)
        ' Requires Label2's visibility to change on the thread running the form's message loop.
        Assert.Same(System.Threading.Thread.CurrentThread, hiddenOn)
        If Not firstRun Then Assert.Equal(OldList, File.ReadAllText("dirdata.xml"))
        Assert.Equal("We faild to download the directory data ad this moment.", form.Label2.Text)
    End Sub
End Class
