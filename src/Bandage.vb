Imports System.IO
Imports System.Threading

Public Class Bandage
    'Creates class variables
    Dim infile As String
    Dim outfile As String

    Private Sub StartFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartFile.TextChanged
        'Identifies when the box for where the file is expecetd is changed and enables the patch up button upon such text having some characters in it
        If StartFile.Text.Length > 1 Then
            Submit.Enabled = True
        Else
            Submit.Enabled = False
        End If
    End Sub

    Private Sub Form_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, StartFile.DragEnter
        'Handles identifying when the files would be able to be dropped
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.All
    End Sub

    Private Sub Form_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, StartFile.DragDrop
        'Handles verifying when the files if in the right format or not
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the first dropped file is used. Any others are ignored.
            Dim dragFile As String = e.Data.GetData(DataFormats.FileDrop)(0)
            Dim dotParts As String() = dragFile.Split(".")
            If dotParts(dotParts.Length - 1).Equals("1") Or dotParts(dotParts.Length - 1).Equals("01") Or dotParts(dotParts.Length - 1).Equals("001") Then
                'Verifies only that the first of a series of files is put into the input and the output is presentable
                StartFile.Text = dragFile
                Dim i As Integer = 0
                OutputFile.Text = ""
                ' This rebuilds the path without its last extension, so "C:\a\movie.mkv.001" gives
                ' "C:\a\movie.mkv".
                Do While i < dotParts.Length - 1
                    If i < dotParts.Length - 2 Then
                        OutputFile.Text &= dotParts(i) & "."
                    Else
                        OutputFile.Text &= dotParts(i)
                    End If
                    i += 1
                Loop
            End If
        End If
    End Sub

    Private Sub Input_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input.Click
        'This button allows for selecting a file that would be allowed be one of the acceptable file formats
        OpenFileDialog1.Filter = "Part Files (*.1;*.01;*.001)|*.1;*.01;*.001"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Takes the selected file and builds the output file name from it by dropping the last extension
            StartFile.Text = OpenFileDialog1.FileName
            Dim dotParts As String() = StartFile.Text.Split(".")
            Dim i As Integer = 0
            OutputFile.Text = ""
            Do While i < dotParts.Length - 1
                If i < dotParts.Length - 2 Then
                    OutputFile.Text &= dotParts(i) & "."
                Else
                    OutputFile.Text &= dotParts(i)
                End If
                i += 1
            Loop
        End If
    End Sub

    Private Sub Destination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Destination.Click
        'This button allows for changing the output file name, where the only extention the user may alter
        Dim dotParts As String() = OutputFile.Text.Split(".")
        Dim extension As String = dotParts(dotParts.Length - 1)
        OpenFileDialog1.Filter = extension & " File (*." & extension & ")|*." & extension
        ' This allows a name that does not exist yet. It is set back to True afterwards, so the
        ' Browse dialog again requires an existing part.
        OpenFileDialog1.CheckFileExists = False
        Dim folder As String = ""
        Dim fileName As String = ""
        'Seperates the output file into two components, the directories and the file name itself
        Dim pathArray As String() = OutputFile.Text.Split("\")
        ' Every segment except the last becomes the starting folder, joined with "/". The last
        ' segment is kept as the file name.
        For i As Integer = 0 To pathArray.Length - 1
            If i < pathArray.Length - 1 Then
                folder &= pathArray(i) & "/"
            Else
                fileName = pathArray(i)
            End If
        Next
        OpenFileDialog1.InitialDirectory = folder
        OpenFileDialog1.FileName = fileName
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            OutputFile.Text = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.CheckFileExists = True
    End Sub

    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Submit.Click
        'The file names are copied here so the operation works on fixed values even if the boxes change later
        infile = StartFile.Text
        outfile = OutputFile.Text
        'This starts a new thread that is the operation
        Dim t As New Thread(AddressOf joiner) 'This declares a new thread
        ' As a background thread, it will not keep the process alive once the main form closes.
        t.IsBackground = True 'This makes the thread a background thread
        t.Start() 'This starts the new instance of the thread
        ' Nothing in the join re-enables this button. It comes back only when the StartFile text
        ' changes.
        Submit.Enabled = False
    End Sub

    Private Sub changeLabel(ByVal s As String)
        'This changes the label with the name of the file as it is completed
        Dim pathArray As String() = s.Split("\")
        Label4.Text = pathArray(pathArray.Length - 1)
    End Sub

    Delegate Sub changeLabelTag(ByVal s As String)
    Dim threadLabel As New changeLabelTag(AddressOf changeLabel)

    Sub joiner()
        Dim partInfo As FileInfo 'Creates the FileInfo Instance, giving you access to all the file information
        Dim baseName As String = infile
        Dim remaining As Long
        Dim partNumber As Integer = 1
        Dim partStream As FileStream = Nothing
        Dim output As FileStream = Nothing
        Try
            ' FileMode.Create overwrites any existing file with the output name.
            output = New FileStream(outfile, FileMode.Create) 'Creates a file by the name of the output file that would be called and then called by the binary writer
            Dim bw As New BinaryWriter(output)
            Dim dotParts As String()
            Dim padding As String = ""
            'Identifies the type of file being presented by its extension and removes the extension from the base name
            If baseName.EndsWith(".1") Then baseName = baseName.Remove(baseName.Length - 2)
            dotParts = infile.Split(".")
            If dotParts(dotParts.Length - 1).Equals("01") Then
                padding = "0"
                baseName = baseName.Remove(baseName.Length - 3)
            ElseIf dotParts(dotParts.Length - 1).Equals("001") Then
                padding = "00"
                baseName = baseName.Remove(baseName.Length - 4)
            End If
            ' Parts are read in numeric order until the first missing number, so a gap in the series
            ' ends the join early without an error.
            Do While File.Exists(baseName & "." & padding & partNumber)
                ' This runs on the worker thread, so the label has to be updated through Invoke on the
                ' form's thread.
                Me.Invoke(threadLabel, baseName & "." & padding & partNumber)
                partInfo = New FileInfo(baseName & "." & padding & partNumber) 'Declares the new information of the file and every iteration of it's information, this is called a new object
                remaining = partInfo.Length 'Sets the varaible to the value of the length of the file
                partStream = New FileStream(baseName & "." & padding & partNumber, FileMode.Open, FileAccess.Read) 'Sets the new instance of the file you wish to call, the name and the method
                Dim br As New BinaryReader(partStream) 'Declares the binary reader as the part stream's version
                ' Parts are copied in chunks of at most ten million bytes. A 25,000,000 byte part is
                ' written as 10,000,000 twice, then 5,000,000. A part of exactly 20,000,000 bytes gets
                ' one loop pass, and the final write covers the second 10,000,000.
                If remaining > 10000000 Then 'Determines if the file is small enough to not be overbwhelming for the on going binary write\reads
                    Do While remaining - 10000000 > 0 'If the file is larger than ten million bites, it pulls this section
                        bw.Write(br.ReadBytes(10000000), 0, 10000000) 'Read ten million bites and write ten million bites writes to the out put file from the one being drawn,  the 0 is where it starts and the ten million is how many it writes
                        remaining = remaining - 10000000 'Every time the program reads this function it decreases the how many bites are left to write to the  output file
                    Loop
                    bw.Write(br.ReadBytes(remaining), 0, remaining) 'Once it reaches under ten million bites it reads how many ever bites to go in remaining then writes to the file starting at 0 and writing remaining bites, the same number we defined earlier.
                Else
                    bw.Write(br.ReadBytes(remaining), 0, remaining) 'If the file is under ten million bites it is handled in the first runthrough
                End If
                'What follows is a file naming method for the input files
                If (partNumber = 9 Or partNumber = 99) And (padding.Equals("00") Or padding.Equals("0")) Then
                    If padding.Equals("00") Then
                        padding = "0"
                    ElseIf padding.Equals("0") Then
                        padding = ""
                    End If
                End If
                partNumber += 1 'Adds one to the partNumber value
                br.Close() 'Closes the file after it has completed the draw and then starts the next file read
                partStream.Dispose()
            Loop
            bw.Close()
            output.Dispose()
            MsgBox("Patched up and good to go!")
        Catch exc As Exception
            ' An error such as a full disk closes the files and ends the join. On a full disk,
            ' closing the output fails once more, yet the output is closed.
            If partStream IsNot Nothing Then partStream.Dispose()
            Try
                If output IsNot Nothing Then output.Dispose()
            Catch
            End Try
            MsgBox("ERROR!")
        End Try
    End Sub

End Class
