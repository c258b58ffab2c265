Imports System.ComponentModel
Imports System.IO


''' <summary>
''' Main window. The list, folderNames and folderNames2 stay aligned: list item i is folderNames(i +
''' 1), and its folder is folderNames2(i + 1). Slot 0 of both arrays is never filled.
''' </summary>
Public Class Form1

    Private isBusy As Boolean ' Flag to track whether a heavy loading operation is in progress
    Private isCancelled As Boolean ' Flag to track whether the process was canceled
    Private isProcessing As Boolean
    Dim dirName2, filter2 As String
    Dim folderNames() As String = Array.Empty(Of String)()
    Dim folderNames2() As String = Array.Empty(Of String)()
    ''' <summary>
    ''' Counter for temp file names. Each conversion gets new names, so the GIF that Image.FromFile
    ''' keeps locked while shown is never overwritten.
    ''' </summary>
    Dim numMOV As Integer

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Show()
        Me.Focus()
        Call CleanTempFiles()
        numMOV = 0
        dirName2 = My.Settings.dirName
        filter2 = My.Settings.filter
        TextBox2.Text = filter2
    End Sub

    Private Sub Form1_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        If isBusy Then
            ' If the form is closing while processing, cancel the operation. To stop processing, the user must
            ' click the Stop button
            isCancelled = True
            ' Keeps the form open. The raised flag makes a running folder scan stop at its next
            ' subfolder.
            e.Cancel = True
            Return
        End If

        Call SaveSettings()

    End Sub

    Private Sub btnAddfile_Click(sender As Object, e As EventArgs) Handles btnAddfile.Click

        If isBusy Then Return

        OpenFileDialog1.Filter = "MOV Movie|*.mov|All files|*.*"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        ' This handles both single and multiple files
        isBusy = True ' indicate that an operation is in progress
        Call addFiles(OpenFileDialog1.FileNames)
        isBusy = False ' indicate that the operation is finished

    End Sub

    Private Sub btnClearfiles_Click(sender As Object, e As EventArgs) Handles btnClearfiles.Click

        If isBusy Then Return
        If lstFiles.Items.Count <= 0 Then Return
        If MessageBox.Show("Do you want to clear the list?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return

        lstFiles.Items.Clear()
        ' Both arrays are reset along with the list, so list positions and array slots still
        ' match.
        folderNames = Array.Empty(Of String)()
        folderNames2 = Array.Empty(Of String)()
        ToolStripStatusLabel1.Text = ""
        PictureBox1.Image = Nothing

    End Sub

    Private Sub btnFromfolder_Click(sender As Object, e As EventArgs) Handles btnFromfolder.Click

        If isBusy Then Return
        With FolderBrowserDialog1
            .SelectedPath = dirName2
            If .ShowDialog() <> DialogResult.OK Then Return
            dirName2 = .SelectedPath
        End With
        Call LoadFilesFromFolder(dirName2)

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        Call callWebsite("https://help.example/movview.html")

    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click

        If MessageBox.Show("Do you want to exit the application?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return

        Call SaveSettings()
        Application.Exit()

    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click

        isCancelled = True
        If isProcessing Then btnStop.Enabled = False
        ProgressBar1.Visible = False
        btnStop.Enabled = False

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub

    Private Sub lstFiles_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstFiles.MouseDoubleClick

        If lstFiles.Items.Count = 0 Then Exit Sub
        If e.Button = MouseButtons.Left Then
            ' The array slot is the list position plus one because slot 0 is unused.
            Dim fileName As String = folderNames(lstFiles.SelectedIndex + 1)
            Process.Start(fileName)
        End If

    End Sub

    Private Sub lstFiles_MouseMove(sender As Object, e As MouseEventArgs) Handles lstFiles.MouseMove

        Dim currentIndex As Integer = lstFiles.IndexFromPoint(e.Location)

        ' Display the tooltip only if the mouse is over a valid item
        If currentIndex <> ListBox.NoMatches Then

            If currentIndex < lstFiles.Items.Count Then

                ' The tooltip is only set when the folder changes, so it is not reset on every
                ' mouse move.
                If ToolTip1.GetToolTip(lstFiles) = folderNames2(currentIndex + 1) Then Exit Sub
                ToolTip1.SetToolTip(lstFiles, folderNames2(currentIndex + 1)) ' Shows tooltip with folder name

            End If

        End If


    End Sub

    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        Call Start()
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click

        If PictureBox1.Image Is Nothing Then Exit Sub

        Dim img As Image
        Dim filename As String

        ' configure save file dialog box
        SaveFileDialog1.FileName = "" ' default file name
        SaveFileDialog1.Filter = "JPEG file|*.jpg" ' filter files by extension
        SaveFileDialog1.Filter += "|Graphics Interchange Format (movie)|*.gif" ' add to filter
        SaveFileDialog1.Filter += "|Graphics Interchange Format (image)|*.gif" ' add to filter
        SaveFileDialog1.Filter += "|Windows Bitmap|*.bmp" ' add to filter
        SaveFileDialog1.Filter += "|Portable Network Graphics|*.png" ' add to filter
        SaveFileDialog1.Filter += "|Tag Image File Format|*.tif" ' add to filter

        ' show save file dialog box
        Dim result As DialogResult = SaveFileDialog1.ShowDialog()
        If result <> Windows.Forms.DialogResult.Cancel Then

            ' save image file
            filename = SaveFileDialog1.FileName
            img = PictureBox1.Image

            ' Case numbers follow the order of the Filter entries above, so reordering the filter
            ' changes which branch runs.
            Select Case SaveFileDialog1.FilterIndex
                Case 1 ' JPG
                    PictureBox1.Image.Save(filename, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case 2 ' GIF movie
                    Dim selectedIndex As Integer = lstFiles.SelectedIndex + 1
                    If selectedIndex >= 0 AndAlso selectedIndex < folderNames.Length Then
                        Dim movieFile As String = folderNames(selectedIndex)
                        ' Process the file
                        FileCopy(movieFile, Application.StartupPath & "\temp" & numMOV.ToString & ".fli")
                        Using P As New System.Diagnostics.Process
                            P.StartInfo.FileName = Application.StartupPath & "\FLI2GIF.exe"
                            P.StartInfo.CreateNoWindow = True
                            P.StartInfo.UseShellExecute = False
                            P.StartInfo.WorkingDirectory = Application.StartupPath
                            P.StartInfo.Arguments = "/np temp" & numMOV.ToString & ".fli temp" & numMOV.ToString & ".gif"
                            If P.Start = False Then ' failed to start.
                            End If
                            ' Same 30 second limit as the preview conversion. If the converter is
                            ' killed, the copy below fails and lands in the Catch.
                            P.WaitForExit(30000) ' Wait for the process to exit for up to 30 seconds.
                            If Not P.HasExited Then P.Kill()
                            P.Close()
                        End Using
                        Try
                            FileCopy(Application.StartupPath & "\temp" & numMOV.ToString & ".gif", filename)
                        Catch
                            ToolStripStatusLabel1.Text = movieFile
                            MsgBox("Error!")
                            PictureBox1.Size = New System.Drawing.Size(865, 601)
                        End Try

                        numMOV += 1
                    Else
                        MessageBox.Show("Invalid selection.")
                        Return
                    End If
                Case 3 ' GIF image
                    PictureBox1.Image.Save(filename, System.Drawing.Imaging.ImageFormat.Gif)
                Case 4 ' BMP
                    PictureBox1.Image.Save(filename, System.Drawing.Imaging.ImageFormat.Bmp)
                Case 5 ' PNG
                    PictureBox1.Image.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
                Case 6 ' TIF
                    ' libgdiplus cannot write an indexed (GIF) picture as TIFF, so a full-colour copy is saved.
                    Using copy As New Bitmap(img)
                        copy.Save(filename, System.Drawing.Imaging.ImageFormat.Tiff)
                    End Using
            End Select

        End If

        Me.ActiveControl = StatusStrip1 ' to remove focus to avoid keydown

    End Sub

    Private Sub Start()

        If isBusy Then Exit Sub
        If lstFiles.Items.Count = 0 Then
            MessageBox.Show("Please add files.", "Add files", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        isBusy = True
        ' isProcessing stays True only while StartProcessing runs.
        isProcessing = True
        Try
            Call StartProcessing()
        Finally
            isProcessing = False
            isBusy = False
        End Try

    End Sub

    Private Sub StartProcessing()

        ' Same plus-one mapping from list position to array slot as in addFiles.
        Dim selectedIndex As Integer = lstFiles.SelectedIndex + 1
        Dim fileName As String

        If selectedIndex >= 0 AndAlso selectedIndex < folderNames.Length Then
            fileName = folderNames(selectedIndex)
        Else
            MessageBox.Show("Invalid selection.")
            Return
        End If

        ' Check if the file exists
        If Not My.Computer.FileSystem.FileExists(fileName) Then
            MessageBox.Show("File Not Found: " & fileName)
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        ToolStripStatusLabel1.Text = ""
        ' Lets the cleared picture, status text and wait cursor paint before the blocking
        ' conversion.
        Application.DoEvents()
        Dim fileInfo As New FileInfo(fileName)
        Dim fileType As String = fileInfo.Extension.ToLower().TrimStart("."c)
        Dim fileSize As Long = fileInfo.Length
        Dim fileContent As String = File.ReadAllText(fileName)
        Dim fileContentBinary As Byte() = File.ReadAllBytes(fileName)
        ' Only .mov files are converted for preview. Other files only get their path and size
        ' shown.
        If fileType = "mov" Then
            FileCopy(fileName, Application.StartupPath & "\tempa" & numMOV.ToString & ".mov")
            Using P As New System.Diagnostics.Process
                P.StartInfo.FileName = Application.StartupPath & "\ffmpeg.exe"
                P.StartInfo.CreateNoWindow = True
                P.StartInfo.UseShellExecute = False
                ' The bare file names here are resolved against the startup folder, where the copies are.
                P.StartInfo.WorkingDirectory = Application.StartupPath
                P.StartInfo.Arguments = "-i tempa" & numMOV.ToString & ".mov tempa" & numMOV.ToString & ".gif"
                If P.Start = False Then ' failed to start.
                End If
                ' Waits at most 30000 ms (30 s). A converter still running then is killed, and the
                ' missing or partial GIF makes the load below fail.
                P.WaitForExit(30000) ' Wait for the process to exit for up to 30 seconds.
                If Not P.HasExited Then P.Kill()
                P.Close()
            End Using

            Try
                PictureBox1.Image = Image.FromFile(Path.Combine(Application.StartupPath, "tempa" & numMOV.ToString & ".gif"))
            Catch
                ToolStripStatusLabel1.Text = fileName
                MsgBox("Error!")
                ' With SizeMode AutoSize and no image, the box keeps this fixed size.
                PictureBox1.Size = New System.Drawing.Size(865, 601)
            End Try
            numMOV = numMOV + 1
        End If

        ' Shows the full path and the size in bytes, e.g. "C:\a.mov;  1048576".
        ToolStripStatusLabel1.Text = String.Format("{0};  {1}", fileName, fileSize)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub HandleImageLoadError(filePath As String, ex As Exception)
        ToolStripStatusLabel1.Text = "Error loading image: " & filePath
        MessageBox.Show("Error loading image: " & ex.Message)
        PictureBox1.Size = New System.Drawing.Size(827, 542)
    End Sub

    ''' <summary>
    ''' Appends files not already listed. The check compares full path strings exactly.
    ''' </summary>
    Private Sub addFiles(ByVal fileNames() As String)

        Dim found As Boolean
        Dim fileN As String
        Dim lineN As Integer
        ' Any exception ends the loop. Files added before it stay listed and the arrays stay
        ' aligned.
        Try
            lineN = lstFiles.Items.Count
            ' Loop through the string array and add each line to the listbox.
            For Each fileN In fileNames
                found = folderNames.Contains(fileN)
                If found <> True Then

                    Dim fileInfo As New FileInfo(fileN)

                    ' Dynamically increase the array size by 1
                    Array.Resize(folderNames, lineN + 2)
                    Array.Resize(folderNames2, lineN + 2)

                    folderNames(lineN + 1) = fileN
                    folderNames2(lineN + 1) = fileInfo.DirectoryName
                    lstFiles.Items.Add(fileInfo.Name)
                    lineN += 1

                End If
            Next fileN

        Catch
        End Try

    End Sub

    Private Sub callWebsite(Url As String)

        Try
            Process.Start(Url)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Could not open website", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Recursive. Each call catches its own errors, so an unreadable subfolder only ends that
    ''' branch and the parent moves on to the next sibling.
    ''' </summary>
    Private Sub LoadFilesFromFolder(ByVal folderPath As String)

        Dim isTopLevel As Boolean = Not isBusy ' only the outermost call owns the busy state

        Try

            ProgressBar1.Visible = True
            btnStop.Enabled = True

            isBusy = True ' indicate that an operation is in progress
            ' Only the outermost call clears the flag, so a Stop clicked during recursion is not
            ' undone by a nested call.
            If isTopLevel Then isCancelled = False ' reset the cancellation flag

            ' The filter is re-read on every call and passed as the search pattern to
            ' Directory.GetFiles.
            filter2 = TextBox2.Text
            'Load files matching the filter
            Call addFiles(Directory.GetFiles(folderPath, filter2))

            ' Load files from subfolders recursively
            For Each subFolder As String In Directory.GetDirectories(folderPath)
                ' Pumps messages so a click on Stop, or closing the form, can set isCancelled
                ' before the next subfolder is entered.
                Application.DoEvents()
                If isCancelled Then
                    ' If the operation is canceled, stop processing
                    Exit For
                End If
                Call LoadFilesFromFolder(subFolder)

            Next

        Catch ex As Exception
            ' Handle any errors that might occur while accessing the files or folders
        Finally

            If isTopLevel Then
                ProgressBar1.Visible = False
                btnStop.Enabled = False

                isBusy = False ' indicate that the operation is finished
            End If

        End Try

    End Sub

    Private Sub SaveSettings()

        My.Settings.dirName = dirName2
        filter2 = TextBox2.Text
        My.Settings.filter = filter2
        My.Settings.Save()

    End Sub

    Private Sub CleanTempFiles()

        Dim cd As String = Application.StartupPath & "\"

        ' "temp*" also matches the "tempa" preview files. Passing False keeps the startup folder
        ' itself.
        Call DeleteFilesAndDirectory(cd, New String() {"temp*.gif", "temp*.mov", "temp*.fli"}, False)

    End Sub

    Private Sub DeleteFilesAndDirectory(ByVal directoryPath As String, ByVal filePatterns As String(), ByVal doDelete As Boolean)
        Dim FICHIER As String

        ' Delete the temp files from the output directory
        For Each pattern In filePatterns
            ' Dir with a pattern starts a new search. Dir() without arguments returns the next
            ' match of that same search, so both must stay paired in this order.
            FICHIER = Dir(directoryPath & pattern, FileAttribute.Normal)
            While (FICHIER <> "")
                Kill(directoryPath & FICHIER)
                FICHIER = Dir()
            End While
        Next

        If Not doDelete Then ' Delete directory
            Exit Sub
        End If

        ' Delete the directory after its contents are deleted
        If My.Computer.FileSystem.DirectoryExists(directoryPath) Then
            ' Removes only an empty folder and throws if anything is still inside.
            My.Computer.FileSystem.DeleteDirectory(directoryPath, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
        End If
    End Sub

End Class
