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
            Dim collect As Object = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first dropped file is used. Any others are ignored.
            Dim DragFiles As String = collect(0)
            Dim first As String() = DragFiles.Split(".")
            If first(first.Length - 1).Equals("1") Or first(first.Length - 1).Equals("01") Or first(first.Length - 1).Equals("001") Then
                'Verifies only that the first of a series of files is put into the input and the output is presentable
                StartFile.Text = DragFiles
                Dim i As Integer = 0
                OutputFile.Text = ""
                ' This rebuilds the path without its last extension, so "C:\a\movie.mkv.001" gives
                ' "C:\a\movie.mkv".
                Do While i < first.Length - 1
                    If i < first.Length - 2 Then
                        OutputFile.Text &= first(i) & "."
                    Else
                        OutputFile.Text &= first(i)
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
            Dim first As String() = StartFile.Text.Split(".")
            Dim i As Integer = 0
            OutputFile.Text = ""
            Do While i < first.Length - 1
                If i < first.Length - 2 Then
                    OutputFile.Text &= first(i) & "."
                Else
                    OutputFile.Text &= first(i)
                End If
                i += 1
            Loop
        End If
    End Sub

    Private Sub Destination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Destination.Click
        'This button allows for changing the output file name, where the only extention the user may alter
        Dim first As String() = OutputFile.Text.Split(".")
        Dim variable As String = first(first.Length - 1)
        OpenFileDialog1.Filter = variable & " File (*." & variable & ")|*." & variable
        ' This allows a name that does not exist yet. It is set back to True afterwards, so the
        ' Browse dialog again requires an existing part.
        OpenFileDialog1.CheckFileExists = False
        Dim Variable2 As String = ""
        Dim FinFile As String = ""
        'Seperates the output file into two components, the directories and the file name itself
        Dim second As String() = OutputFile.Text.Split("\")
        ' Every segment except the last becomes the starting folder, joined with "/". The last
        ' segment is kept as the file name.
        For i As Integer = 0 To second.Length - 1
            If i < second.Length - 1 Then
                Variable2 &= second(i) & "/"
            Else
                FinFile = second(i)
            End If
        Next
        OpenFileDialog1.InitialDirectory = Variable2
        OpenFileDialog1.FileName = FinFile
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
        Dim t As New System.Threading.Thread(AddressOf joiner) 'This declares a new thread
        ' As a background thread, it will not keep the process alive once the main form closes.
        t.IsBackground = True 'This makes the thread a background thread
        t.Start() 'This starts the new instance of the thread
        ' Nothing in the join re-enables this button. It comes back only when the StartFile text
        ' changes.
        Submit.Enabled = False
    End Sub

    Private Sub changeLabel(ByVal s As String)
        'This changes the label with the name of the file as it is completed
        Dim variable As String = s
        Dim varvar As String() = variable.Split("\")
        Label4.Text = varvar(varvar.Length - 1)
    End Sub

    Delegate Sub changeLabelTag(ByVal s As String)
    Dim threadLabel As New changeLabelTag(AddressOf changeLabel)

    Sub joiner()
        Dim infolength As FileInfo 'Creates the FileInfo Instance, giving you access to all the file information
        Dim variable As String = infile
        Dim x As Long
        Dim start As Integer = 1
        Dim previousfile As FileStream = Nothing
        Dim fin As FileStream = Nothing
        Try
            ' FileMode.Create overwrites any existing file with the output name.
            fin = New FileStream(outfile, FileMode.Create) 'Creates a file by the name of the output file that would be called and then called by the binary writer
            Dim bw As New BinaryWriter(fin)
            Dim dot As String()
            Dim ncase As String = ""
            'Identifies the type of file being presented by its extension and removes the extension from the base name
            If variable.EndsWith(".1") Then variable = variable.Remove(variable.Length - 2)
            dot = infile.Split(".")
            If dot(dot.Length - 1).Equals("01") Then
                ncase = "0"
                variable = variable.Remove(variable.Length - 3)
            ElseIf dot(dot.Length - 1).Equals("001") Then
                ncase = "00"
                variable = variable.Remove(variable.Length - 4)
            End If
            ' Parts are read in numeric order until the first missing number, so a gap in the series
            ' ends the join early without an error.
            Do While File.Exists(variable & "." & ncase & start)
                ' This runs on the worker thread, so the label has to be updated through Invoke on the
                ' form's thread.
                Me.Invoke(threadLabel, variable & "." & ncase & start)
                infolength = New FileInfo(variable & "." & ncase & start) 'Declares the new information of the file and every iteration of it's information, this is called a new object
                x = infolength.Length 'Sets the varaible to the value of the length of the file
                Dim val As String = variable & "." & ncase & start
                previousfile = New FileStream(val, FileMode.Open, FileAccess.Read) 'Sets the new instance of the file you wish to call, the name and the method
                Dim br As New BinaryReader(previousfile) 'Declares the binary reader as the previous file instance's version
                ' Parts are copied in chunks of at most ten million bytes. A 25,000,000 byte part is
                ' written as 10,000,000 twice, then 5,000,000. A part of exactly 20,000,000 bytes gets
                ' one loop pass, and the final write covers the second 10,000,000.
                If x > 10000000 Then 'Determines if the file is small enough to not be overbwhelming for the on going binary write\reads
                    Do While x - 10000000 > 0 'If the file is larger than ten million bites, it pulls this section
                        bw.Write(br.ReadBytes(10000000), 0, 10000000) 'Read ten million bites and write ten million bites writes to the out put file from the one being drawn,  the 0 is where it starts and the ten million is how many it writes
                        x = x - 10000000 'Every time the program reads this function it decreases the how many bites are left to write to the  output file
                    Loop
                    bw.Write(br.ReadBytes(x), 0, x) 'Once it reaches under ten million bites it reads how many ever bites to go in x then writes to the file starting at 0 and writing x bites, the same number we defined earlier.
                Else
                    bw.Write(br.ReadBytes(x), 0, x) 'If the file is under ten million bites it is handled in the first runthrough
                End If
                'What follows is a file naming method for the input files
                If (start = 9 Or start = 99) And (ncase.Equals("00") Or ncase.Equals("0")) Then
                    If ncase.Equals("00") Then
                        ncase = "0"
                    ElseIf ncase.Equals("0") Then
                        ncase = ""
                    End If
                End If
                start += 1 'Adds one to the start value
                br.Close() 'Closes the file after it has completed the draw and then starts the next file read
                previousfile.Dispose()
            Loop
            bw.Close()
            fin.Dispose()
            MsgBox("Patched up and good to go!")
        Catch exc As Exception
            ' An error such as a full disk closes the files and ends the join. On a full disk,
            ' closing the output fails once more, yet the output is closed.
            If previousfile IsNot Nothing Then previousfile.Dispose()
            Try
                If fin IsNot Nothing Then fin.Dispose()
            Catch
            End Try
            MsgBox("ERROR!")
        End Try
    End Sub

End Class
