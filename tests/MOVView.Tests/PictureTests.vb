Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Imaging

''' <summary>The picture jobs: preview, saving the picture or a GIF movie, and Help.</summary>
Public Class PictureTests

    ''' <summary>Makes a one-second 64x48 movie with ffmpeg's test source.</summary>
    Private Shared Function NewMovie() As String
        Dim movie = Path.Combine(NewFolder(), "clip.mov")
        Using ffmpeg = Process.Start("ffmpeg", "-loglevel error -f lavfi -i testsrc=duration=1:size=64x48:rate=5 " & movie)
            ffmpeg.WaitForExit()
        End Using
        Return movie
    End Function

    Private Shared Function Frames(image As Image) As Integer
        Return image.GetFrameCount(FrameDimension.Time)
    End Function

    <Fact>
    Sub SelectingAMovieShowsItAnimatedAndAnotherFileOnlyPathAndSize()
        Dim movie = NewMovie()
        Dim notes = Path.Combine(Path.GetDirectoryName(movie), "notes.txt")
        File.WriteAllText(notes, "12345")
        Using form As New Form1
            form.Show()
            CallPrivate(form, "addFiles", New Object() {New String() {movie, notes}})

            form.lstFiles.SelectedIndex = 0
            Assert.True(Frames(form.PictureBox1.Image) > 1)
            Assert.Equal(movie & ";  " & New FileInfo(movie).Length, form.ToolStripStatusLabel1.Text)

            form.lstFiles.SelectedIndex = 1
            Assert.Null(form.PictureBox1.Image)
            Assert.Equal(notes & ";  5", form.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Sub MissingFileAndFailedConversionAreReported()
        Dim folder = NewFolder()
        Dim broken = Path.Combine(folder, "broken.mov")
        File.WriteAllText(broken, "not a movie")
        Using form As New Form1
            form.Show()
            CallPrivate(form, "addFiles", New Object() {New String() {Path.Combine(folder, "gone.mov"), broken}})

            Answer("OK")
            form.lstFiles.SelectedIndex = 0
            Assert.Equal("File Not Found: " & Path.Combine(folder, "gone.mov"), LastMessage)

            Answer("OK")
            form.lstFiles.SelectedIndex = 1
            Assert.Equal("Error!", LastMessage)
            Assert.Null(form.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Sub SaveWritesTheShownPictureAndAGifMovieOfTheSelectedFile()
        Dim movie = NewMovie()
        Dim png = Path.Combine(NewFolder(), "still.png"), gif = Path.Combine(NewFolder(), "movie.gif")
        Using form As New Form1
            form.Show()
            CallPrivate(form, "addFiles", New Object() {New String() {movie}})
            form.lstFiles.SelectedIndex = 0

            ' Mono's file dialog fails making thumbnails of the pictures where it opens.
            form.SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(png)
            Answer("Save", png, "Portable Network Graphics")
            form.ToolStripMenuItem5.PerformClick()
            form.SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(gif)
            Answer("Save", gif, "(movie)")
            form.ToolStripMenuItem5.PerformClick()
            Assert.Same(form.ContextMenuStrip1, form.PictureBox1.ContextMenuStrip)
        End Using

        Using still = Image.FromFile(png), animated = Image.FromFile(gif)
            Assert.Equal(ImageFormat.Png, still.RawFormat)
            Assert.Equal(New Size(64, 48), still.Size)
            Assert.True(Frames(animated) > 1)
        End Using
    End Sub

    <Fact>
    Sub HelpReportsAWebsiteThatCannotBeOpened()
        Using form As New Form1
            form.Show()
            Answer("OK")
            form.btnHelp.PerformClick()

            Assert.Equal("Could not open website", LastCaption)
        End Using
    End Sub

End Class
