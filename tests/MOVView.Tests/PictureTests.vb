Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Imaging

''' <summary>The picture jobs: preview, saving the picture or a GIF movie, and Help.</summary>
Public Class PictureTests
    Implements IDisposable

    ''' <summary>
    ''' Each test runs in another folder than the program's, as after a start from elsewhere or a file
    ''' dialog that moved the current folder.
    ''' </summary>
    Private ReadOnly startFolder As String = Environment.CurrentDirectory

    Sub New()
        Environment.CurrentDirectory = NewFolder()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = startFolder
    End Sub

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
            AddFiles(form, movie, notes)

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
            AddFiles(form, Path.Combine(folder, "gone.mov"), broken)
            ' A file that another program holds open fails, and the list still answers afterwards.
            Using locked = File.Open(broken, FileMode.Open, FileAccess.Read, FileShare.None)
                Assert.ThrowsAny(Of IOException)(Sub() form.lstFiles.SelectedIndex = 1)
            End Using

            Answer("OK")
            form.lstFiles.SelectedIndex = 0
            Assert.Equal("File Not Found: " & Path.Combine(folder, "gone.mov"), LastMessage)

            Answer("OK")
            form.lstFiles.SelectedIndex = 1
            Assert.Equal("Error!", LastMessage)
            Assert.Null(form.PictureBox1.Image)
        End Using
    End Sub

    ''' <summary>Right-click on the picture, "Save...", and the answer to the dialog.</summary>
    Private Shared Sub SaveAs(form As Form1, fileName As String, fileType As String)
        ' Mono's file dialog fails making thumbnails of the pictures where it opens: it opens in an
        ' empty folder.
        form.SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(fileName)
        Answer("Save", fileName, fileType)
        form.ToolStripMenuItem5.PerformClick()
    End Sub

    <Fact>
    Sub SaveWritesTheShownPictureAndAGifMovieOfTheSelectedFile()
        Dim movie = NewMovie()
        Dim png = Path.Combine(NewFolder(), "still.png"), tif = Path.Combine(NewFolder(), "still.tif")
        Dim gif = Path.Combine(NewFolder(), "movie.gif")
        Using form As New Form1
            form.Show()
            AddFiles(form, movie)
            form.lstFiles.SelectedIndex = 0

            Assert.Same(form.ContextMenuStrip1, form.PictureBox1.ContextMenuStrip)
            SaveAs(form, png, "Portable Network Graphics")
            SaveAs(form, tif, "Tag Image File Format")
            SaveAs(form, gif, "(movie)")
        End Using

        Using still = Image.FromFile(png), tiff = Image.FromFile(tif), animated = Image.FromFile(gif)
            Assert.Equal(ImageFormat.Png, still.RawFormat)
            Assert.Equal(New Size(64, 48), still.Size)
            Assert.Equal(ImageFormat.Tiff, tiff.RawFormat)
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
