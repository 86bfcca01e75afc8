' Extracts the zip archive carried inside the running executable into a chosen folder, so the
' program works as a self-extractor. On load the form opens its own exe read-only to show the
' archive comment. The extract button locks the inputs and starts a background worker. The worker
' reads the password and target folder through the form thread, extracts every entry and leaves a
' status text in a shared field. The completion handler shows that text and unlocks the inputs.
Imports System.ComponentModel
Imports System.IO
Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.ZipForge

Public Class frmMain
    Dim WithEvents zipExtractor As New ZipForge

    ''' <summary>
    ''' Holds the outcome text, success included. DoWork writes it and RunWorkerCompleted reads it
    ''' after the worker has finished.
    ''' </summary>
    Dim errorMessage As String = ""

    Dim uiUpdateLocker As Object = New Object()

    ''' <summary>
    ''' Runs the UI update or read on the form's thread, because DoWork and ZipForge's progress events
    ''' run on the background worker thread. Invoke blocks until it is done.
    ''' </summary>
    Private Sub RunOnFormThread(uiUpdate As Action)
        SyncLock uiUpdateLocker
            If InvokeRequired Then
                Invoke(uiUpdate)
            Else
                uiUpdate()
            End If
        End SyncLock
    End Sub

    Public Sub archiver_OnOverallProgress(sender As Object, progress As Double, timeElapsed As TimeSpan, timeLeft As TimeSpan, operation As ProcessOperation, progressPhase As ProgressPhase, ByRef cancel As Boolean) Handles zipExtractor.OnOverallProgress
        ' CInt rounds to the nearest integer, so 42.6 becomes 43. The bar's Minimum to Maximum
        ' range must cover the reported value, or the Value setter throws.
        RunOnFormThread(Sub() progMain.Value = CInt(progress))
    End Sub

    Public Sub archiver_OnFileProgress(sender As Object, fileName As String, progress As Double, timeElapsed As TimeSpan, timeLeft As TimeSpan, operation As ProcessOperation, progressPhase As ProgressPhase, ByRef cancel As Boolean) Handles zipExtractor.OnFileProgress

    End Sub

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Until the user picks another folder, files extract next to the executable.
        txtExtractFolder.Text = Application.StartupPath
        ReadCommentSFX()
    End Sub
    Private Sub ReadCommentSFX()
        Try
            ' Uses a local instance, so reading the comment raises none of zipExtractor's progress
            ' handlers.
            Dim zipF As New ZipForge
            zipF.FileName = Application.ExecutablePath
            ' FileShare.ReadWrite lets the exe open as an archive while it is itself running.
            zipF.OpenArchive(System.IO.FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            txtDeskripsi.Text = zipF.Comment
            zipF.CloseArchive()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.Dispose()
        End Try
    End Sub

    Private Sub BwExtract_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwExtract.DoWork
        errorMessage = ""
        Try
            zipExtractor.FileName = Application.ExecutablePath
            ' The password box is read on the form thread, because DoWork runs on the worker
            ' thread.
            RunOnFormThread(Sub() zipExtractor.Password = txtPassword.Text)
            zipExtractor.OpenArchive(System.IO.FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            RunOnFormThread(Sub() zipExtractor.BaseDir = txtExtractFolder.Text)
            ' Existing files in the target folder are replaced without asking.
            zipExtractor.Options.Overwrite = OverwriteMode.Always
            zipExtractor.ExtractFiles("*.*")
            zipExtractor.CloseArchive()
            ' Reached only when opening and extracting succeed.
            errorMessage = "Extract Files Complete!"
        Catch ex As ArchiverException
            ' A wrong password gets its own message. Other archiver errors keep their own text.
            ' Any other exception leaves DoWork and arrives as e.Error.
            If ex.ErrorCode = ErrorCode.IncorrectPassword Then

                errorMessage = "Wrong password!"
            Else
                errorMessage = ex.Message
            End If


        Finally
            ' Also after a failure, so the exe file is not left open.
            zipExtractor.CloseArchive()
        End Try
    End Sub

    Private Sub bwExtract_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwExtract.RunWorkerCompleted
        progMain.Value = 0
        ' An unhandled worker exception replaces the stored message.
        If e.Error IsNot Nothing Then errorMessage = e.Error.Message
        MsgBox(errorMessage, vbInformation, "Extract")
        txtPassword.Enabled = True
        btnExtractFiles.Enabled = True
    End Sub

    Private Sub BtnFacebook_Click(sender As Object, e As EventArgs) Handles btnFacebook.Click
        Process.Start("https://www.facebook.com/groups/examplegroup/")
    End Sub
    Private Sub BtnYoutube_Click(sender As Object, e As EventArgs) Handles btnYoutube.Click
        Process.Start("https://www.youtube.com/channel/EXAMPLE_CHANNEL_ID")
    End Sub
    Private Sub BtnDonation_Click(sender As Object, e As EventArgs) Handles btnDonation.Click
        Process.Start("http://www.vendor-site.example/donasi.html")
    End Sub
    Private Sub BtnWebsite_Click(sender As Object, e As EventArgs) Handles btnWebsite.Click
        Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim fb As New FolderBrowserDialog
        If fb.ShowDialog = DialogResult.OK Then
            txtExtractFolder.Text = fb.SelectedPath
        End If
    End Sub

    Private Sub BtnExtractFiles_Click(sender As Object, e As EventArgs) Handles btnExtractFiles.Click
        ' Disabling the button prevents a second RunWorkerAsync while the worker is busy, which
        ' would throw.
        txtPassword.Enabled = False
        btnExtractFiles.Enabled = False
        bwExtract.RunWorkerAsync()

    End Sub
End Class
