Imports System.IO
Imports System.Reflection
Imports Xunit

' Each test shows a new Form1, so its Load runs as when the program starts it. A message box
' would wait for a person, so a timer counts and closes any that opens.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own form, folder and
    ''' timer, and Dispose tears them down afterwards.
    ''' </summary>
    Private ReadOnly form As New PriorBannerMaker.Form1()
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Tick runs on the UI thread and also fires inside a message box's own modal loop, which lets
    ''' CloseMessages reach a box the form is waiting on.
    ''' </summary>
    Private ReadOnly closer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Counts the windows CloseMessages has closed, so a test can assert how many messages
    ''' appeared.
    ''' </summary>
    Private shown As Integer

    Public Sub New()
        ' Showing the form raises Load before any test step runs.
        form.Show()
        Directory.CreateDirectory(folder)
        AddHandler closer.Tick, AddressOf CloseMessages
        closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        form.Dispose()
        Directory.Delete(folder, True)
    End Sub

    Private ReadOnly Property PB As PictureBox
        Get
            ' Single fails the test unless the form holds exactly one PictureBox among its direct
            ' controls.
            Return form.Controls.OfType(Of PictureBox)().Single()
        End Get
    End Property

    Private Sub Mouse(action As String, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left)
        ' Reflection calls the protected OnMouseDown, OnMouseMove or OnMouseUp, so the picture box
        ' raises its mouse events as if a user acted; action must be one of those suffixes.
        GetType(Control).GetMethod("OnMouse" & action, BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(PB, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    Private Sub CloseMessages(sender As Object, e As EventArgs)
        ' ToArray copies the list first, since closing a form changes OpenForms while it is
        ' enumerated; every window but the main form counts as a message.
        For Each message In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToArray()
            shown += 1
            message.Close()
        Next
    End Sub

    Private Sub ClickMenu(text As String)
        Dim file = DirectCast(form.MainMenuStrip.Items(0), ToolStripMenuItem)
        ' Looks only in the first top-level menu's drop-down and fails unless exactly one item has
        ' that text.
        file.DropDownItems.Cast(Of ToolStripItem)().Single(Function(item) item.Text = text).PerformClick()
    End Sub

    ' The black cells as "column,row"; fails unless every cell is wholly black or wholly light green.
    Private Function BlackCells() As String()
        Dim bm = DirectCast(PB.Image, Bitmap)
        Dim cells As New List(Of String)
        For row = 0 To 31
            ' The canvas is 160 by 32 cells of 5 by 5 pixels, listed row by row, the order the
            ' expected arrays use.
            For col = 0 To 159
                Dim argb = bm.GetPixel(col * 5, row * 5).ToArgb()
                ' i Mod 5 and i \ 5 walk the cell's other 24 pixels; for example, i = 7 checks
                ' offset (2, 1).
                For i = 1 To 24
                    Assert.Equal(argb, bm.GetPixel(col * 5 + i Mod 5, row * 5 + i \ 5).ToArgb())
                Next
                If argb = Color.Black.ToArgb() Then cells.Add(col & "," & row) Else Assert.Equal(Color.LightGreen.ToArgb(), argb)
            Next
        Next
        Return cells.ToArray()
    End Function

    Private Function WriteLines(lines As IEnumerable(Of String)) As String
        Dim file = Path.Combine(folder, "banner.txt")
        System.IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    <Fact>
    Public Sub StartShowsBlankCanvas()
        Assert.Equal(New Size(800, 160), PB.Image.Size)
        Assert.Empty(BlackCells())
    End Sub

    <Fact>
    Public Sub DragPaintsFromGreenAndErasesFromBlack()
        ' Pixel (13,7) is cell 2,1, and the moves reach 3,1 and 4,2; the buttonless move to cell
        ' 8,8 and the right press on 12,12 must paint nothing.
        Mouse("Down", 13, 7)
        Mouse("Move", 18, 9)
        Mouse("Move", 24, 12)
        Mouse("Up", 24, 12)
        Mouse("Move", 40, 40, MouseButtons.None)
        Mouse("Down", 60, 60, MouseButtons.Right)
        Assert.Equal({"2,1", "3,1", "4,2"}, BlackCells())

        ' Starting on black cell 2,1 erases it and 3,1, while the drag on to green cell 10,10
        ' leaves it green.
        Mouse("Down", 14, 5)
        Mouse("Move", 19, 8)
        Mouse("Move", 50, 50)
        Mouse("Up", 50, 50)
        Assert.Equal({"4,2"}, BlackCells())
    End Sub

    <Fact>
    Public Sub NewClearsDrawing()
        Mouse("Down", 100, 100)
        ClickMenu("New")
        Assert.Empty(BlackCells())
    End Sub

    <Fact>
    Public Sub OpenSetsCellsOfSetBits()
        ' The 160 lines are 32 rows of 5 blocks, with line = row * 5 + block, and bit b of block k
        ' is column k * 32 + 31 - b; so "5", bits 0 and 2 of block 3, gives columns 127 and 125.
        Dim lines = Enumerable.Repeat("0", 160).ToArray()
        lines(0) = "2147483648"   ' row 0, block 0: bit 31 is cell 0
        lines(1) = "1"            ' row 0, block 1: bit 0 is cell 63
        lines(7) = ""             ' row 1, block 2: no number
        lines(8) = "5"            ' row 1, block 3: cells 125 and 127
        lines(159) = "4294967295" ' row 31, block 4: cells 128 to 159
        form.OpenFile(WriteLines(lines))
        Dim expected = {"0,0", "63,0", "125,1", "127,1"}.Concat(Enumerable.Range(128, 32).Select(Function(c) c & ",31"))
        Assert.Equal(expected, BlackCells())
    End Sub

    <Fact>
    Public Sub OpenOfShortFileShowsMessageAndFreesFile()
        form.OpenFile(WriteLines({"1", "0", "0", "0", "0", "2147483648"}))
        Assert.Equal({"31,0", "0,1"}, BlackCells())
        Dim file = Path.Combine(folder, "saved.txt")
        form.SaveFile(file)
        Assert.Equal(1, shown)
        Assert.Equal(160, System.IO.File.ReadAllLines(file).Length)
    End Sub

    <Fact>
    Public Sub SaveWritesBitsAndOpensBackTheSame()
        ' The pixels fall on cells 0,0, 31,0, 32,5 and 159,31, each set by a press and release
        ' with no move.
        For Each p In {New Point(0, 0), New Point(31 * 5, 0), New Point(32 * 5, 5 * 5), New Point(159 * 5, 31 * 5)}
            Mouse("Down", p.X, p.Y)
            Mouse("Up", p.X, p.Y)
        Next
        Dim drawing = BlackCells()
        Dim file = Path.Combine(folder, "saved.txt")
        form.SaveFile(file)

        Dim expected = Enumerable.Repeat("0", 160).ToArray()
        expected(0) = "2147483649"
        expected(26) = "2147483648"
        expected(159) = "1"
        Assert.Equal(expected, System.IO.File.ReadAllLines(file))

        ' Clearing first shows that the cells come back from the file and not from the old
        ' drawing.
        ClickMenu("New")
        form.OpenFile(file)
        Assert.Equal(drawing, BlackCells())
    End Sub
End Class
