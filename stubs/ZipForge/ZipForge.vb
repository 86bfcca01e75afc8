' Stands in for ZipForge.NET's ZipForge class, which no registry here serves: only the members that
' SFXInstaller calls, handing the zip work to SharpZipLib.

Namespace ComponentAce.Compression.ZipForge

    Public Class ZipForge
        Private zip As ZipFile

        Public Property FileName As String
        Public Property Password As String
        Public Property BaseDir As String
        Public ReadOnly Property Options As New ArchiverOptions

        Public Event OnOverallProgress(sender As Object, progress As Double, timeElapsed As TimeSpan, timeLeft As TimeSpan, operation As ProcessOperation, progressPhase As ProgressPhase, ByRef cancel As Boolean)
        Public Event OnFileProgress(sender As Object, fileName As String, progress As Double, timeElapsed As TimeSpan, timeLeft As TimeSpan, operation As ProcessOperation, progressPhase As ProgressPhase, ByRef cancel As Boolean)

        ''' <summary>
        ''' Opens FileName as a zip archive, which may follow other data, such as the executable it is
        ''' appended to. An archive that is still open is closed first.
        ''' </summary>
        Public Sub OpenArchive(mode As FileMode, access As FileAccess, share As FileShare)
            CloseArchive()
            Dim stream As New FileStream(FileName, mode, access, share)
            Try
                zip = New ZipFile(stream)
            Catch ex As ZipException
                stream.Dispose()
                Throw New ArchiverException(ErrorCode.InvalidArchive, ex.Message)
            End Try
        End Sub

        Public ReadOnly Property Comment As String
            Get
                Return zip.ZipFileComment
            End Get
        End Property

        Public Sub CloseArchive()
            If zip IsNot Nothing Then zip.Close()
            zip = Nothing
        End Sub

        ''' <summary>
        ''' Extracts the files whose names match the mask into BaseDir, keeping their folders, and
        ''' raises the progress events on the calling thread as the bytes are written.
        ''' </summary>
        Public Sub ExtractFiles(mask As String)
            ' As on Windows, "*.*" matches every name, with an extension or without.
            Dim pattern = If(mask = "*.*", "*", mask)
            zip.Password = Password
            Dim entries = zip.Cast(Of ZipEntry)().Where(Function(e) e.IsFile AndAlso Path.GetFileName(e.Name) Like pattern).ToList()
            Dim total = entries.Sum(Function(e) e.Size), done As Long = 0
            Dim clock = Stopwatch.StartNew()
            Dim buffer(65535) As Byte, cancel As Boolean
            Try
                For Each entry In entries
                    Dim target = Path.Combine(BaseDir, entry.Name)
                    If File.Exists(target) AndAlso Options.Overwrite <> OverwriteMode.Always Then
                        done += entry.Size
                        Continue For
                    End If
                    Using input = OpenEntry(entry), output = CreateFile(target)
                        Dim fileDone As Long = 0, count As Integer = input.Read(buffer, 0, buffer.Length)
                        While count > 0
                            output.Write(buffer, 0, count)
                            fileDone += count
                            done += count
                            Dim elapsed = clock.Elapsed
                            Dim left = TimeSpan.FromTicks(CLng(elapsed.Ticks * (total - done) / done))
                            RaiseEvent OnFileProgress(Me, entry.Name, 100.0 * fileDone / entry.Size, elapsed, left, ProcessOperation.Extract, ProgressPhase.Process, cancel)
                            RaiseEvent OnOverallProgress(Me, 100.0 * done / total, elapsed, left, ProcessOperation.Extract, ProgressPhase.Process, cancel)
                            count = input.Read(buffer, 0, buffer.Length)
                        End While
                    End Using
                Next
            Catch ex As SharpZipBaseException
                Throw New ArchiverException(ErrorCode.InvalidArchive, ex.Message)
            End Try
        End Sub

        ' A wrong or missing password shows when an encrypted entry is opened.
        Private Function OpenEntry(entry As ZipEntry) As Stream
            Try
                Return zip.GetInputStream(entry)
            Catch ex As ZipException When entry.IsCrypted
                Throw New ArchiverException(ErrorCode.IncorrectPassword, ex.Message)
            End Try
        End Function

        Private Shared Function CreateFile(target As String) As FileStream
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            Return File.Create(target)
        End Function
    End Class
End Namespace
