Imports System.IO
Imports System.Reflection
Imports Xunit

' The forms share the display and the open-forms list, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FreddyandBettyTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "freddyandbetty" & Guid.NewGuid().ToString("N"))
    Private ReadOnly random As New Random(1)

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In OpenForms()
            form.Dispose()
        Next
        Directory.Delete(folder, True)
    End Sub

    ' The forms work on Windows paths; MONO_IOMAP=all maps them onto this folder.
    Private Function WinPath(name As String) As String
        Return (folder & "/" & name).Replace("/", "\")
    End Function

    Private Function MakeFile(name As String, size As Integer) As Byte()
        Dim data(size - 1) As Byte
        random.NextBytes(data)
        File.WriteAllBytes(Path.Combine(folder, name), data)
        Return data
    End Function

    Private Shared Function OpenForms() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().ToList()
    End Function

    Private Shared Function MessageBoxes() As List(Of Form)
        Return OpenForms().Where(Function(form) form.GetType().Name = "MessageBoxForm").ToList()
    End Function

    Private Shared Function BoxText(box As Form) As String
        Return box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
    End Function

    ' Pumps this thread's messages, so the workers' Invoke calls run, until done holds.
    Private Shared Sub WaitFor(done As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(60)
        Do Until done()
            Assert.True(DateTime.Now < limit, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' A worker ends in a message box on its own thread: wait for it, then close it there.
    Private Shared Function CloseWorkerBox() As String
        WaitFor(Function() MessageBoxes().Count > 0)
        Dim box = MessageBoxes()(0)
        box.Invoke(New MethodInvoker(AddressOf box.Close))
        WaitFor(Function() MessageBoxes().Count = 0)
        Return BoxText(box)
    End Function

    Private Shared Function Ctl(form As Form, name As String) As Object
        Return form.Controls(name)
    End Function

    ' Raises DragEnter and, when it lets the data in, DragDrop, as a drop on the form does.
    Private Shared Function Drop(form As Form, data As DataObject) As DragEventArgs
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(Control).GetMethod("OnDragEnter", flags).Invoke(form, {e})
        If e.Effect <> DragDropEffects.None Then GetType(Control).GetMethod("OnDragDrop", flags).Invoke(form, {e})
        Return e
    End Function

    Private Function DropFile(form As Form, name As String) As DragEventArgs
        Return Drop(form, New DataObject(DataFormats.FileDrop, New String() {WinPath(name)}))
    End Function

    ' Gets Choppin', waits for Freddy's box and for Start to come back, and returns the pieces.
    Private Function Chop(saw As Chainsaw, name As String) As List(Of Byte())
        Ctl(saw, "Start").PerformClick()
        Assert.Equal("Freddy has chopped your file, be glad it wasn't you!", CloseWorkerBox())
        WaitFor(Function() Ctl(saw, "Start").Enabled)
        Dim pieces As New List(Of Byte())
        Do While File.Exists(Path.Combine(folder, name & "." & (pieces.Count + 1)))
            pieces.Add(File.ReadAllBytes(Path.Combine(folder, name & "." & (pieces.Count + 1))))
        Loop
        Return pieces
    End Function

    Private Function Stat(betty As Bandage, output As String) As Byte()
        Ctl(betty, "Submit").PerformClick()
        Assert.Equal("Patched up and good to go!", CloseWorkerBox())
        Return File.ReadAllBytes(Path.Combine(folder, output))
    End Function

    <Fact>
    Public Sub StartShowsForm1WhoseButtonsOpenBothTools()
        Dim appType = GetType(Form1).Assembly.GetType("Freddy_and_Betty.My.MyApplication")
        Dim app = Activator.CreateInstance(appType)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        appType.GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim main As Form = appType.GetProperty("MainForm", flags).GetValue(app)
        Assert.IsType(Of Form1)(main)
        main.Show()
        Ctl(main, "OpenChainsaw").PerformClick()
        Ctl(main, "OpenBandage").PerformClick()
        Assert.True(OpenForms().OfType(Of Chainsaw)().Single().Visible)
        Assert.True(OpenForms().OfType(Of Bandage)().Single().Visible)
    End Sub

    <Fact>
    Public Sub ChainsawCutsADroppedFileIntoNumberedPieces()
        Dim data = MakeFile("data.bin", 2500000)
        Dim saw As New Chainsaw()
        saw.Show()
        DropFile(saw, "data.bin")
        Assert.Equal(WinPath("data.bin"), Ctl(saw, "InputFile").Text)
        Assert.Equal(WinPath(""), Ctl(saw, "OutputFolder").Text)
        Assert.True(Ctl(saw, "Start").Enabled)
        Ctl(saw, "CustomMB").Text = "1"
        ' Another program reading the file does not stop the split.
        Dim pieces As List(Of Byte())
        Using reader As New FileStream(Path.Combine(folder, "data.bin"), FileMode.Open, FileAccess.Read, FileShare.Read)
            pieces = Chop(saw, "data.bin")
        End Using
        Assert.Equal({1000000, 1000000, 500000}, pieces.Select(Function(piece) piece.Length))
        Assert.Equal(data, pieces.SelectMany(Function(piece) piece))
        Assert.Equal(3, Ctl(saw, "ProgressBar1").Maximum)
        Assert.Equal(3, Ctl(saw, "ProgressBar1").Value)
        ' While a split runs (its worker waits here on its first Invoke), a new file does not
        ' enable Start for a second one.
        MakeFile("next.bin", 10)
        Ctl(saw, "Start").PerformClick()
        DropFile(saw, "next.bin")
        Assert.False(Ctl(saw, "Start").Enabled)
        CloseWorkerBox()
    End Sub

    <Fact>
    Public Sub ChainsawSizesLeaveNoEmptyPieceAndCopyBigPiecesInBlocks()
        Dim saw As New Chainsaw()
        saw.Show()
        ' An exact multiple of the floppy's 1,440,000 bytes gives no empty last piece.
        MakeFile("floppy.bin", 2880000)
        DropFile(saw, "floppy.bin")
        Ctl(saw, "FloppyDisk").Checked = True
        Assert.Equal({1440000, 1440000}, Chop(saw, "floppy.bin").Select(Function(piece) piece.Length))
        ' Pieces of 10 MB and more, as a CD's or a DVD's, are copied in 10,000,000-byte blocks.
        Dim data = MakeFile("big.bin", 11000005)
        DropFile(saw, "big.bin")
        Ctl(saw, "Custom").Checked = True
        Ctl(saw, "CustomMB").Text = "11"
        Dim pieces = Chop(saw, "big.bin")
        Assert.Equal({11000000, 5}, pieces.Select(Function(piece) piece.Length))
        Assert.Equal(data, pieces.SelectMany(Function(piece) piece))
    End Sub

    <Fact>
    Public Sub ChainsawRefusesWhatItCannotCut()
        Dim saw As New Chainsaw()
        saw.Show()
        Assert.Equal(DragDropEffects.None, Drop(saw, New DataObject(DataFormats.Text, "no file")).Effect)
        Assert.Equal("", Ctl(saw, "InputFile").Text)
        Ctl(saw, "DVD").Checked = True
        Assert.False(Ctl(saw, "CustomMB").Enabled)
        Ctl(saw, "Custom").Checked = True
        Assert.True(Ctl(saw, "CustomMB").Enabled)
        ' The "ERROR!" box is modal on this thread: a timer closes it from inside its loop.
        MakeFile("data.bin", 10)
        DropFile(saw, "data.bin")
        Ctl(saw, "CustomMB").Text = "ten"
        Dim shown As New List(Of String)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each box In MessageBoxes()
                                        shown.Add(BoxText(box))
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Ctl(saw, "Start").PerformClick()
        closer.Stop()
        Assert.Equal({"ERROR!"}, shown)
        Assert.True(Ctl(saw, "Start").Enabled)
        Assert.False(File.Exists(Path.Combine(folder, "data.bin.1")))
        ' A folder that does not exist ends the split in "ERROR!", and Start comes back.
        Ctl(saw, "CustomMB").Text = "1"
        Ctl(saw, "OutputFolder").Text = WinPath("missing/")
        Ctl(saw, "Start").PerformClick()
        Assert.Equal("ERROR!", CloseWorkerBox())
        WaitFor(Function() Ctl(saw, "Start").Enabled)
    End Sub

    <Fact>
    Public Sub BandageJoinsADroppedSeriesInOrder()
        Dim parts = {MakeFile("data.bin.1", 300), MakeFile("data.bin.2", 200), MakeFile("data.bin.3", 100)}
        Dim betty As New Bandage()
        betty.Show()
        DropFile(betty, "data.bin.1")
        Assert.Equal(WinPath("data.bin.1"), Ctl(betty, "StartFile").Text)
        Assert.Equal(WinPath("data.bin"), Ctl(betty, "OutputFile").Text)
        Assert.True(Ctl(betty, "Submit").Enabled)
        Assert.Equal(parts.SelectMany(Function(part) part), Stat(betty, "data.bin"))
        Assert.Equal("data.bin.3", Ctl(betty, "Label4").Text)
        ' A ".1" elsewhere in the name stays, and a part that another program reads still joins.
        Dim notes = {MakeFile("notes.1.txt.1", 30), MakeFile("notes.1.txt.2", 20)}
        DropFile(betty, "notes.1.txt.1")
        Using reader As New FileStream(Path.Combine(folder, "notes.1.txt.2"), FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Equal(notes.SelectMany(Function(part) part), Stat(betty, "notes.1.txt"))
        End Using
        ' A part over 2 GB, as a DVD's, joins too; its holes cost no disk, and the output is dropped.
        Using part As New FileStream(Path.Combine(folder, "dvd.iso.1"), FileMode.Create)
            part.SetLength(2200000000L)
        End Using
        DropFile(betty, "dvd.iso.1")
        Ctl(betty, "OutputFile").Text = "/dev/null"
        Ctl(betty, "Submit").PerformClick()
        Assert.Equal("Patched up and good to go!", CloseWorkerBox())
    End Sub

    <Fact>
    Public Sub BandageFollowsZeroPaddingAndStopsAtTheFirstGap()
        Dim betty As New Bandage()
        betty.Show()
        Dim twoDigits As New List(Of Byte)
        For i = 1 To 10
            twoDigits.AddRange(MakeFile("two.bin." & i.ToString("00"), i))
        Next
        MakeFile("two.bin.12", 12)
        ' Only the first part of a series is taken.
        DropFile(betty, "two.bin.02")
        Assert.Equal("", Ctl(betty, "StartFile").Text)
        Assert.Equal("", Ctl(betty, "OutputFile").Text)
        ' .09 is followed by .10, and the join stops at the missing .11.
        DropFile(betty, "two.bin.01")
        Assert.Equal(twoDigits, Stat(betty, "two.bin"))
        Assert.Equal("two.bin.10", Ctl(betty, "Label4").Text)
        ' .009 is followed by .010, and .099 by .100.
        Dim threeDigits As New List(Of Byte)
        For i = 1 To 100
            threeDigits.AddRange(MakeFile("three.bin." & i.ToString("000"), i))
        Next
        DropFile(betty, "three.bin.001")
        Assert.Equal(threeDigits, Stat(betty, "three.bin"))
        Assert.Equal("three.bin.100", Ctl(betty, "Label4").Text)
    End Sub

End Class
