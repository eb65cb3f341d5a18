Option Strict Off
Option Explicit On 

''' <summary>
''' Form that replaces dirdata.xml in the working directory with a downloaded copy, keeps the
''' previous file as dirdatabackup.xml, and closes itself on a timer.
''' </summary>
Public Class updatedirxml
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both paths are built from the working directory at the moment the form is constructed.
    ''' </summary>
    Dim strPathOriginal = System.IO.Directory.GetCurrentDirectory() & "\dirdata.xml"
    Dim strPathBackup = System.IO.Directory.GetCurrentDirectory() & "\dirdatabackup.xml"
    ''' <summary>
    ''' The interval is in milliseconds, and TimerFired closes the form when it elapses.
    ''' </summary>
    Private closeTimer As New System.Timers.Timer(5000) ' Set up the timer for 5 seconds

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub TimerFired(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Stopping the timer first keeps another Elapsed event from arriving while the form
        ' closes.
        closeTimer.Enabled = False
        Me.Label2.Visible = False
        Me.Close()
    End Sub
    Private Sub updatedirxml_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label2.Visible = False
        ' Changing this text raises Label1.TextChanged when the value differs, and that handler
        ' runs the download.
        Me.Label1.Text = "Pleace wait while directory database is updated"
        closeTimer.SynchronizingObject = Me                 ' Run the timerfired event on the form's own thread.
        AddHandler closeTimer.Elapsed, AddressOf TimerFired ' Everytime the interval lapses, run the timerfired event.
        closeTimer.Enabled = True


    End Sub

    Private Sub Label1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
        Dim webClient As New System.Net.WebClient
        ' The old backup is deleted first because File.Copy without overwrite throws if the target
        ' already exists.
        If System.IO.File.Exists(strPathBackup) Then
            System.IO.File.Delete(strPathBackup)
        End If

        If System.IO.File.Exists(strPathOriginal) Then System.IO.File.Copy(strPathOriginal, strPathBackup)

        Try
            webClient.DownloadFile("http://updates.example/data/dirdata.xml", strPathOriginal)
            closeTimer.Enabled = False
        Catch ex As Exception
            ' If the download fails, the saved backup is copied back toward dirdata.xml.
            If System.IO.File.Exists(strPathBackup) Then System.IO.File.Copy(strPathBackup, strPathOriginal)
            Me.Label2.Visible = True
            Me.Label2.Text = "We faild to download the directory data ad this moment."
        End Try
        webClient.Dispose()
    End Sub
End Class
