''' <summary>
''' Drives frmMain on a live message loop: each test creates the form, works its controls or the
''' real pointer, then checks its texts, the extracted files or its bounds. Run is the core: a 50 ms
''' timer closes each message box and records its text, or passes any other modal dialog to an
''' answer callback, while the loop pumps messages until a condition holds or 30 seconds pass.
''' Started, Extract and Xdotool build on Run. The tests depend on this exe carrying the archive
''' with its comment, its password and its files.
''' </summary>
Public Class FrmMainTests
    Private Shared ReadOnly Exe As String = Application.ExecutablePath

    ' Does the action, then runs the message loop until done() holds. Meanwhile every message box is
    ' closed and its text kept, and any other dialog is handed to answer.
    Private Shared Function Run(action As Action, done As Func(Of Boolean), Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        ' This WinForms timer ticks on the UI thread, also inside a modal dialog's own loop, so
        ' dialogs opened by action are handled while action still blocks.
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick,
                Sub()
                    ' ToList takes a copy, so closing a dialog doesn't change OpenForms during the
                    ' loop.
                    For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        ' A modal form whose type has a private instance field msgbox_text is
                        ' taken as a message box, and its text is read by reflection.
                        Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If text IsNot Nothing Then
                            shown.Add(CStr(text.GetValue(dialog)))
                            dialog.Close()
                        ElseIf answer IsNot Nothing Then
                            ' answer runs on every tick while the dialog stays open, so it must
                            ' close the dialog.
                            answer(dialog)
                        End If
                    Next
                End Sub
            closer.Start()
            action()
            Dim clock = Stopwatch.StartNew()
            Do Until done()
                Assert.True(clock.Elapsed.TotalSeconds < 30, "timed out")
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Using
        Return shown
    End Function

    Private Shared Function Started() As frmMain
        Dim frm As New frmMain
        ' done holds at once, so the check is only that showing the form raised no message box.
        Assert.Empty(Run(AddressOf frm.Show, Function() True))
        Return frm
    End Function

    ' Types the password and clicks Extract, which disables both until the worker is done.
    Private Shared Function Extract(frm As frmMain, password As String) As List(Of String)
        frm.txtPassword.Text = password
        Return Run(Sub()
                       frm.btnExtractFiles.PerformClick()
                       ' This is checked right after the click, before any pumping, so it sees the
                       ' disabled state while the worker runs.
                       Assert.False(frm.txtPassword.Enabled OrElse frm.btnExtractFiles.Enabled)
                   End Sub, Function() frm.txtPassword.Enabled AndAlso frm.btnExtractFiles.Enabled)
    End Function

    ' Moves and clicks the real pointer with xdotool, while the form handles the events.
    Private Shared Sub Xdotool(commands As String)
        ' The trailing sleep gives the form time to handle the last event, and Run pumps messages
        ' so this thread can handle the input.
        Dim pointer = Process.Start("xdotool", commands & " sleep 0.5")
        Run(Sub()
            End Sub, Function() pointer.HasExited)
    End Sub

    Private Shared Sub Press(dialog As Form, button As String)
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Sub

    <Fact>
    Public Sub StartShowsTheCommentAndTheExeFolder()
        Using frm = Started()
            Assert.Equal("Welcome to the test setup.", frm.txtDeskripsi.Text.TrimEnd())
            Assert.Equal(Path.GetDirectoryName(Exe), frm.txtExtractFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutAnArchiveShowsTheErrorAndCloses()
        ' For a moment this exe's path holds the plain SFXInstaller.exe, with no archive appended.
        File.Move(Exe, Exe & ".sfx")
        Try
            File.Copy(Path.Combine(Path.GetDirectoryName(Exe), "SFXInstaller.exe"), Exe)
            Dim frm As New frmMain
            Dim shown = Run(AddressOf frm.Show, Function() True)
            ' Exactly one message box appears, and its text is not empty.
            Assert.NotEmpty(Assert.Single(shown))
            Assert.True(frm.IsDisposed)
        Finally
            ' Restoring the exe keeps the archive in place for the other tests.
            File.Delete(Exe)
            File.Move(Exe & ".sfx", Exe)
        End Try
    End Sub

    <Fact>
    Public Sub BrowseOkSetsTheFolderAndCancelKeepsIt()
        Using frm = Started()
            Dim before = frm.txtExtractFolder.Text
            Run(AddressOf frm.btnBrowse.PerformClick, Function() True, Sub(dialog) Press(dialog, "Cancel"))
            Assert.Equal(before, frm.txtExtractFolder.Text)
            Run(AddressOf frm.btnBrowse.PerformClick, Function() True,
                Sub(dialog)
                    Dim tree = dialog.Controls.OfType(Of TreeView)().Single()
                    ' The tree's first root should hold a node "Personal" that maps to that
                    ' special folder.
                    tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                    Press(dialog, "OK")
                End Sub)
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), frm.txtExtractFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExtractAfterAWrongPasswordExtractsEveryFileWithTheRightOne()
        Dim target = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' The stale a.txt shows that a wrong password overwrites nothing.
        File.WriteAllText(Path.Combine(target, "a.txt"), "old")
        Using frm = Started()
            frm.txtExtractFolder.Text = target
            Assert.Equal({"Wrong password!"}, Extract(frm, "wrong"))
            Assert.Equal("old", File.ReadAllText(Path.Combine(target, "a.txt")))
            ' The archive is closed after a failure too: nothing holds this exe open.
            File.Open(Exe, FileMode.Open, FileAccess.Read, FileShare.None).Dispose()
            ' A failure that is no archive error, here a file in the way of a folder, is shown too.
            File.WriteAllText(Path.Combine(target, "sub"), "in the way")
            Dim failed = Assert.Single(Extract(frm, "secret"))
            Assert.Contains("sub", failed)
            File.Delete(Path.Combine(target, "sub"))
            Dim progress As New List(Of Integer) From {0}
            ' Value's setter invalidates the bar, so each distinct value is recorded as it
            ' changes.
            AddHandler frm.progMain.Invalidated, Sub() If progress.Last() <> frm.progMain.Value Then progress.Add(frm.progMain.Value)
            Assert.Equal({"Extract Files Complete!"}, Extract(frm, "secret"))
            Assert.Equal("hello root" & vbLf, File.ReadAllText(Path.Combine(target, "a.txt")))
            ' This file is 12 × 30000 = 360000 bytes, which takes six 64 KiB reads and so gives
            ' several progress steps.
            Assert.Equal(String.Concat(Enumerable.Repeat("nested file" & vbLf, 30000)), File.ReadAllText(Path.Combine(target, "sub", "b.txt")))
            ' The bar rises step by step to the end, then goes back to 0.
            Assert.Equal(0, progress.Last())
            ' Without the final 0, the values must not decrease, must end at 100 and must number
            ' more than three.
            Dim rising = progress.Take(progress.Count - 1).ToList()
            Assert.Equal(rising.OrderBy(Function(v) v).ToList(), rising)
            Assert.True(rising.Count > 3 AndAlso rising.Last() = 100)
        End Using
        Directory.Delete(target, True)
    End Sub

    <Fact>
    Public Sub CloseButtonClosesTheWindow()
        ' There is no Using, since the click itself disposes the form.
        Dim frm = Started()
        Dim close = frm.FenbezoControlButton1.PointToScreen(New Point(13, 10))
        Xdotool($"mousemove {close.X} {close.Y} sleep 0.3 click 1")
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub DraggingTheHeaderMovesAndAnEdgeResizes()
        Using frm = Started()
            Dim start = frm.Bounds
            ' (300, 15) lies inside the 38-pixel header and away from the 6-pixel edges, so the
            ' press moves the form.
            Dim header = frm.PointToScreen(New Point(300, 15))
            Xdotool($"mousemove {header.X} {header.Y} sleep 0.3 mousedown 1 sleep 0.3 mousemove {header.X + 40} {header.Y + 30} sleep 0.3 mouseup 1")
            Assert.Equal(New Rectangle(start.X + 40, start.Y + 30, start.Width, start.Height), frm.Bounds)
            ' Two pixels in from the corner falls in both the right and bottom grips, so the drag
            ' shrinks the size by (50, 20) and keeps the position.
            Dim corner = frm.PointToScreen(New Point(frm.Width - 2, frm.Height - 2))
            Xdotool($"mousemove {corner.X} {corner.Y} sleep 0.3 mousedown 1 sleep 0.3 mousemove {corner.X - 50} {corner.Y - 20} sleep 0.3 mouseup 1")
            Assert.Equal(New Rectangle(start.X + 40, start.Y + 30, start.Width - 50, start.Height - 20), frm.Bounds)
        End Using
    End Sub
End Class
