' Splits one file into numbered pieces of a chosen size on a worker thread, so the form stays
' responsive. The user picks the file by dialog or by drag and drop, and this also fills the
' output folder with the file's own folder. Start turns the selected size option into a byte count
' and copies both paths into fields. The worker then writes name.1, name.2 and so on, and calls
' back through Invoke so the progress bar and the Start button change on the UI thread. Start
' stays disabled until the worker finishes or fails.
Imports System.IO
Imports System.Threading

Public Class Chainsaw

    Dim filename As String = ""
    ''' <summary>
    ''' Piece size in bytes, set by Start_Click before the worker starts. It is a Double so that the
    ''' 4.7 GB option fits, which is larger than an Integer holds.
    ''' </summary>
    Dim chunksize As Double = 0
    ' The split works on these copies of the boxes, so changes made while it runs do not reach it.
    Dim infile As String = ""
    Dim outfolder As String = ""
    ' While this thread runs, a new file does not enable Start again.
    Dim splitThread As Thread
    ''' <summary>
    ''' These delegate instances are built once and passed to Invoke from the worker, because form
    ''' controls may only be changed on the thread that created them.
    ''' </summary>
    Delegate Sub maxProgress(ByVal val As Integer)
    Dim threadMaxProg As New maxProgress(AddressOf maxProg)
    Delegate Sub updateProgress()
    Dim threadUpProg As New updateProgress(AddressOf upProg)
    Delegate Sub enableButton()
    Dim threadEnButton As New enableButton(AddressOf EnButton)

    Private Sub Custom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Custom.CheckedChanged
        If Custom.Checked Then
            CustomMB.Enabled = True
        Else
            CustomMB.Enabled = False
        End If
    End Sub

    Private Sub InputFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputFile.TextChanged
        ' Start is enabled only when no split is running; otherwise the worker's EnButton call
        ' enables it at the end.
        If (InputFile.Text.Length > 0) And (splitThread Is Nothing OrElse Not splitThread.IsAlive) Then
            Start.Enabled = True
        End If
    End Sub

    Private Sub ChooseInputFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChooseInputFile.Click
        OpenFileDialog1.Filter = "All Files|*.*"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            InputFile.Text = OpenFileDialog1.FileName
            ' The name is the text after the last backslash, and the folder is the path with that
            ' name cut off, keeping its trailing backslash: C:\data\movie.avi gives movie.avi and
            ' C:\data\.
            Dim pathArray() As String = OpenFileDialog1.FileName.Split("\")
            filename = pathArray(pathArray.Length - 1)
            OutputFolder.Text = OpenFileDialog1.FileName.Remove(OpenFileDialog1.FileName.Length - filename.Length)
        End If

    End Sub

    Private Sub ChangeDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeDestination.Click
        If (FolderBrowserDialog1.ShowDialog = DialogResult.OK) Then
            ' splitfile joins folder and file name by plain concatenation, so the folder text must
            ' end in a backslash.
            OutputFolder.Text = FolderBrowserDialog1.SelectedPath + "\"
        End If
    End Sub

    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click
        'Dice, slice, chop
        infile = InputFile.Text
        outfolder = OutputFolder.Text
        If (Custom.Checked) Then
            Try
                ' Megabytes here are decimal, so 1 MB is 1,000,000 bytes. Text that is not a
                ' number, or a size under 1 MB, throws, and then no thread starts.
                chunksize = 1000000.0 * Integer.Parse(CustomMB.Text)
                ' Zero or a negative size would keep the piece loop from ever ending, so it goes
                ' to the same error message as bad text.
                If chunksize <= 0 Then Throw New ArgumentOutOfRangeException("CustomMB")
                ProgressBar1.Value = 0
                splitThread = New Thread(AddressOf splitfile)
                ' A background thread does not keep the process alive if the form closes during a
                ' split.
                splitThread.IsBackground = True
                splitThread.Start()
                Start.Enabled = False
            Catch exc As Exception
                MsgBox("ERROR!")
            End Try
        ElseIf (FloppyDisk.Checked) Then
            chunksize = 1.44 * 1000000.0
            ProgressBar1.Value = 0
            splitThread = New Thread(AddressOf splitfile)
            splitThread.IsBackground = True
            splitThread.Start()
            Start.Enabled = False
        ElseIf (EmailAttachment.Checked) Then
            chunksize = 9.5 * 1000000.0
            ProgressBar1.Value = 0
            splitThread = New Thread(AddressOf splitfile)
            splitThread.IsBackground = True
            splitThread.Start()
            Start.Enabled = False
        ElseIf (CD.Checked) Then
            chunksize = 700.0 * 1000000.0
            ProgressBar1.Value = 0
            splitThread = New Thread(AddressOf splitfile)
            splitThread.IsBackground = True
            splitThread.Start()
            Start.Enabled = False
        Else
            ' When none of the other options is checked, the pieces are 4.7 billion bytes each.
            chunksize = 4.7 * 1000000000.0
            ProgressBar1.Value = 0
            splitThread = New Thread(AddressOf splitfile)
            splitThread.IsBackground = True
            splitThread.Start()
            Start.Enabled = False
        End If
    End Sub

    Private Sub splitfile()
        Dim fs As FileStream = Nothing
        Dim file As FileStream = Nothing
        Try
            Dim totalsize As Double
            Dim FI As New FileInfo(infile)
            totalsize = FI.Length
            ' The bar maximum is the piece count rounded up, and at least 1 because an empty file
            ' still yields one empty piece. A 3,000,000-byte file in 1,440,000-byte pieces gives
            ' 2.08, so 3, which matches the two loop passes plus the final piece.
            Invoke(threadMaxProg, Math.Max(1, CInt(Math.Ceiling(totalsize / chunksize))))

            fs = New FileStream(infile, FileMode.Open, FileAccess.Read)
            Dim reader As New BinaryReader(fs)
            Dim i As Integer = 1
            ' Pieces under 10,000,000 bytes are copied in one read each. Larger pieces are copied
            ' in 10,000,000-byte blocks, so no buffer grows to a full piece and sizes beyond
            ' Integer range, such as 4.7 GB, never reach CInt.
            If (chunksize < 10000000) Then
                ' The loop runs only while more than one piece's worth is left, so the final piece
                ' is always written below. Exactly 2,880,000 bytes at 1,440,000 gives one piece
                ' here and one after.
                While (totalsize > chunksize)
                    file = New FileStream(outfolder + FI.Name + "." & i, FileMode.Create)
                    file.Write(reader.ReadBytes(CInt(chunksize)), 0, CInt(chunksize))
                    file.Flush()
                    file.Dispose()
                    i += 1
                    totalsize -= chunksize
                    Invoke(threadUpProg)
                End While
            Else
                While (totalsize > chunksize)
                    file = New FileStream(outfolder + FI.Name + "." & i, FileMode.Create)

                    Dim remaining As Long = CLng(chunksize)
                    ' For a 700,000,000-byte piece, 69 blocks pass this test and the last
                    ' 10,000,000 bytes are written after the loop, 70 writes in all.
                    While remaining > 10000000
                        file.Write(reader.ReadBytes(10000000), 0, 10000000)
                        file.Flush()
                        remaining -= 10000000
                    End While
                    file.Write(reader.ReadBytes(CInt(remaining)), 0, CInt(remaining))
                    file.Flush()
                    file.Dispose()
                    i += 1
                    totalsize -= chunksize
                    Invoke(threadUpProg)
                End While
            End If

            ' The last piece takes whatever totalsize holds, from zero up to one full chunk, and
            ' uses the same block copying.
            file = New FileStream(outfolder + FI.Name + "." & i, FileMode.Create)

            Dim lastremains As Long = CLng(totalsize)
            While lastremains > 10000000
                file.Write(reader.ReadBytes(10000000), 0, 10000000)
                file.Flush()
                lastremains -= 10000000
            End While
            file.Write(reader.ReadBytes(CInt(lastremains)), 0, CInt(lastremains))
            file.Flush()
            file.Dispose()
            reader.Close()
            fs.Dispose()
            Invoke(threadUpProg)
            MsgBox("Freddy has chopped your file, be glad it wasn't you!", MsgBoxStyle.OkOnly, "Freddy has finished!")
        Catch exc As Exception
            ' An error such as a full disk or a missing folder closes the files and ends the split.
            ' On a full disk, closing the piece fails once more, yet the piece is closed.
            If fs IsNot Nothing Then fs.Dispose()
            Try
                If file IsNot Nothing Then file.Dispose()
            Catch
            End Try
            MsgBox("ERROR!")
        End Try
        ' This runs after both the finished path and the failed path, so Start is enabled again
        ' either way.
        Invoke(threadEnButton)
    End Sub

    Private Sub upProg()
        ProgressBar1.Value += 1
    End Sub

    Private Sub EnButton()
        Start.Enabled = True
    End Sub

    Private Sub maxProg(ByVal val As Integer)
        ProgressBar1.Maximum = val
    End Sub

    Private Sub Form_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, InputFile.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Allow the drop if appropriate.
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ' Handle the DragDrop event.
    Private Sub Form_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, InputFile.DragDrop

        ' Only the first of the dropped files is used.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' Get the file names.
            InputFile.Text = e.Data.GetData(DataFormats.FileDrop)(0)


            ' The folder is rebuilt from every path segment but the last, each followed by a
            ' backslash, which gives the same folder text as ChooseInputFile.
            Dim pathArray() As String = InputFile.Text.Split("\")
            Dim i As Integer = 0
            OutputFolder.Text = ""
            While (i < pathArray.Length - 1)
                OutputFolder.Text += pathArray(i) + "\"
                i += 1
            End While
            If splitThread Is Nothing OrElse Not splitThread.IsAlive Then Start.Enabled = True
        End If
    End Sub

End Class
