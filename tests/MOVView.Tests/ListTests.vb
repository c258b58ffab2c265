Imports System.Drawing
Imports MySettings = MOVView.My.MySettings

''' <summary>The list jobs: start, add files, folder scan, Stop, clear, tooltip and closing.</summary>
Public Class ListTests

    <Fact>
    Sub StartRestoresSavedFilterAndFolderAndRemovesOldTempFiles()
        ' The settings are set before the form is shown, so that its start can read them back into
        ' the filter box and the dirName2 field.
        MySettings.Default.filter = "*.mov"
        MySettings.Default.dirName = "/saved/folder"
        ' After the form closes, the two files whose names start with "temp" must be gone, while
        ' kept.gif must remain, so not every GIF in the startup folder is removed.
        For Each name In {"temp3.gif", "tempa4.mov", "kept.gif"}
            File.WriteAllText(Path.Combine(Application.StartupPath, name), "")
        Next

        Using form As New Form1
            form.Show()
            Assert.Equal("*.mov", form.TextBox2.Text)
            Assert.Equal("/saved/folder", GetField(form, "dirName2"))
        End Using
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "temp3.gif")))
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "tempa4.mov")))
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "kept.gif")))
    End Sub

    <Fact>
    Sub AddFilesSkipsListedFilesAndKeepsArraysAligned()
        Dim folder = NewFolder()
        Dim a = Path.Combine(folder, "a.mov"), b = Path.Combine(folder, "sub", "b.mov")
        Using form As New Form1
            ' The second call repeats both paths in reverse order and must add nothing, because a
            ' file already in the list is skipped.
            AddFiles(form, a, b)
            AddFiles(form, b, a)

            Assert.Equal({"a.mov", "b.mov"}, form.lstFiles.Items.Cast(Of String)())
            ' Index 0 of each array is Nothing, so list entry i maps to index i+1. For example,
            ' "b.mov" at list index 1 has its full path in folderNames(2) and its folder,
            ' folder\sub, in folderNames2(2).
            Assert.Equal({Nothing, a, b}, GetField(form, "folderNames"))
            Assert.Equal({Nothing, folder, Path.Combine(folder, "sub")}, GetField(form, "folderNames2"))
        End Using
    End Sub

    ''' <summary>Makes folder\a.mov, folder\notes.txt, folder\one\b.mov and folder\two\c.mov.</summary>
    Private Shared Function MovieTree() As String
        Dim folder = NewFolder()
        Directory.CreateDirectory(Path.Combine(folder, "one"))
        Directory.CreateDirectory(Path.Combine(folder, "two"))
        ' notes.txt does not match the "*.mov" filter, so it tests that the scan skips it.
        For Each name In {"a.mov", "notes.txt", Path.Combine("one", "b.mov"), Path.Combine("two", "c.mov")}
            File.WriteAllText(Path.Combine(folder, name), "")
        Next
        Return folder
    End Function

    ''' <summary>Scans folder for *.mov; duringScan runs at the scan's first message pump.</summary>
    Private Shared Sub ScanForMovies(form As Form1, folder As String, Optional duringScan As Action = Nothing)
        form.Show()
        form.TextBox2.Text = "*.mov"
        If duringScan IsNot Nothing Then
            ' The action runs from a 1 ms timer. The sleep lets that timer come due before the
            ' scan first pumps messages, so the action fires during the scan and not after it.
            Soon(duringScan)
            Threading.Thread.Sleep(50)
        End If
        CallPrivate(form, "LoadFilesFromFolder", folder)
    End Sub

    <Fact>
    Sub FolderScanTakesSubfoldersAndFilterSkipsListedAndReleasesBusy()
        Dim folder = MovieTree()
        Using form As New Form1
            ' c.mov is listed before the scan, so the scan must not add it again.
            AddFiles(form, Path.Combine(folder, "two", "c.mov"))
            ScanForMovies(form, folder)

            ' The items are sorted before comparing because the test does not check the order the
            ' scan adds them in.
            Assert.Equal({"a.mov", "b.mov", "c.mov"}, form.lstFiles.Items.Cast(Of String)().OrderBy(Function(n) n))
            ' The count is 4: the leading Nothing slot plus a.mov, b.mov and c.mov, with c.mov
            ' counted once.
            Assert.Equal(4, CType(GetField(form, "folderNames"), String()).Length)
            Assert.False(CBool(GetField(form, "isBusy")))
            Assert.False(form.ProgressBar1.Visible)
            Assert.False(form.btnStop.Enabled)
        End Using
    End Sub

    <Fact>
    Sub StopEndsTheScanAtTheNextSubfolder()
        Dim folder = MovieTree()
        Using form As New Form1
            Dim shownWhileRunning As Boolean
            ScanForMovies(form, folder, Sub()
                                            ' The check runs while the scan is going, so the
                                            ' progress bar and the Stop button must be showing at
                                            ' that point.
                                            shownWhileRunning = form.ProgressBar1.Visible AndAlso form.btnStop.Enabled
                                            form.btnStop.PerformClick()
                                        End Sub)

            Assert.True(shownWhileRunning)
            ' Only the top-level a.mov remains, so Stop takes effect before subfolders one and two
            ' are read.
            Assert.Equal({"a.mov"}, form.lstFiles.Items.Cast(Of String)())
            Assert.False(CBool(GetField(form, "isBusy")))
        End Using
    End Sub

    <Fact>
    Sub ClearListEmptiesListArraysStatusAndPictureOnYes()
        Using form As New Form1
            form.Show()
            AddFiles(form, "/m/a.mov", "/m/b.mov")
            form.ToolStripStatusLabel1.Text = "/m/a.mov;  10"
            form.PictureBox1.Image = New Bitmap(2, 2)

            ' The answer is queued before the click because the confirmation dialog blocks until
            ' it is closed.
            Answer("Yes")
            form.btnClearfiles.PerformClick()

            Assert.Equal("Confirmation", LastCaption)
            Assert.Equal(0, form.lstFiles.Items.Count)
            Assert.Empty(CType(GetField(form, "folderNames"), String()))
            Assert.Empty(CType(GetField(form, "folderNames2"), String()))
            Assert.Equal("", form.ToolStripStatusLabel1.Text)
            Assert.Null(form.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Sub HoveringAnEntryShowsItsFolder()
        Using form As New Form1
            form.Show()
            AddFiles(form, "/first/a.mov", "/second/b.mov")
            Dim second = form.lstFiles.GetItemRectangle(1)
            ' The point is 2 pixels inside the second item's rectangle, so it falls on that entry
            ' rather than on an edge.
            CallPrivate(form, "lstFiles_MouseMove", form.lstFiles, New MouseEventArgs(MouseButtons.None, 0, second.X + 2, second.Y + 2, 0))

            Assert.Equal("/second", form.ToolTip1.GetToolTip(form.lstFiles))
        End Using
    End Sub

    <Fact>
    Sub ClosingWhenIdleSavesFolderAndFilter()
        MySettings.Default.dirName = "/shown/folder"
        Dim form As New Form1
        form.Show()
        ' The setting is cleared after the form has read it. A saved "/shown/folder" then shows
        ' that closing writes the form's own folder, not the stored setting.
        MySettings.Default.dirName = ""
        form.TextBox2.Text = "*.avi"
        form.Close()

        Assert.True(form.IsDisposed)
        ' Reload reads the settings back from storage, so the checks below test what was saved,
        ' not what is held in memory.
        MySettings.Default.Reload()
        Assert.Equal("*.avi", MySettings.Default.filter)
        Assert.Equal("/shown/folder", MySettings.Default.dirName)
    End Sub

    <Fact>
    Sub ClosingDuringAScanCancelsItAndKeepsTheWindow()
        Dim folder = MovieTree()
        Using form As New Form1
            ' Close is called during the scan. The window must stay open, and the scan must stop
            ' after the top folder.
            ScanForMovies(form, folder, AddressOf form.Close)

            Assert.False(form.IsDisposed)
            Assert.True(form.Visible)
            Assert.Equal({"a.mov"}, form.lstFiles.Items.Cast(Of String)())
        End Using
    End Sub

End Class
