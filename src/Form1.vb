Public Class Form1
    Private bitset As New SolidBrush(Color.Black)
    Private bitunset As New SolidBrush(SystemColors.Control)
    Private blackPen As New Pen(Color.Black, 1)
    Private leftButton As Integer
    Private bm As New Bitmap(800, 160)
    Private cntrlcol As SystemColors
    Private g As Graphics

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g = Graphics.FromImage(bm)
        ' 0 means up, 1 means painting and 2 means erasing.
        leftButton = 0  'set left button to indicate mouse is not down
        clearbitmap()   'clear the bitmap
    End Sub
    Sub clearbitmap()   'clear the bitmap
        g.FillRectangle(Brushes.LightGreen, 0, 0, 800, 160)
        PB.Image = bm
    End Sub

    Sub setbit(ByVal xpos As Integer, ByVal ypos As Integer)   'set a bit in bitmap and on form
        ' Snap to the 5x5 cell holding the point. For example, x=13 gives 10, which is cell 2.
        g.FillRectangle(Brushes.Black, ((xpos \ 5) * 5), ((ypos \ 5) * 5), 5, 5) 'draw a black square at the xpos,ypos
        PB.Image = bm
    End Sub

    Sub clearbit(ByVal xpos As Integer, ByVal ypos As Integer) 'clear a bit
        g.FillRectangle(Brushes.LightGreen, ((xpos \ 5) * 5), ((ypos \ 5) * 5), 5, 5) 'draw a light green square at the xpos,ypos
        PB.Image = bm
    End Sub

    Private Sub PB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then  'if left button pressed
            Dim pixel As Color

            pixel = bm.GetPixel(e.X, e.Y)   'get color of current pixel

            ' Compare ARGB values, because Color equality also compares the known-color name.
            If (pixel.ToArgb <> Color.Black.ToArgb) Then 'if the pixel is not black then set it to black
                setbit(e.X, e.Y)
                leftButton = 1
            Else                    'if pixel is black then set to LightGreen (erase)
                clearbit(e.X, e.Y)
                leftButton = 2
            End If
        End If
    End Sub

    Private Sub PB_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseMove
        If (e.Button = Windows.Forms.MouseButtons.Left) Then    'if left button is down
            ' The first clicked cell fixes the mode for the whole drag, either painting or
            ' erasing.
            If (leftButton = 1) Then 'if set then 'if pressing left button then set pixel to black
                setbit(e.X, e.Y)
            Else
                clearbit(e.X, e.Y)
            End If
        End If
    End Sub

    Private Sub PB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseUp
        leftButton = 0  'button not pressed
    End Sub


    Sub OpenFile(ByRef filename As String)      'open file at filename
        Dim num As UInt32
        Dim i As Integer
        Dim remain As Long
        Dim instring As String
        Dim colnum As UInt32
        Dim rownum As UInt32

        Try
            FileOpen(1, filename, OpenMode.Input) 'open file
            For rownum = 0 To 31
                For colnum = 0 To 4
                    Input(1, instring)          'read the string
                    ' Val reads leading digits only. A line with no number gives 0, which leaves
                    ' its 32 cells blank.
                    num = Val(instring)         'conver string to number
                    ' Start at the top bit so bit 31 is the leftmost cell of the block. For
                    ' example, 2147483648 sets only the first of the 32 cells.
                    remain = &H80000000L        'set remain to largest 32 bit number

                    For i = 0 To 31             'loop through from left to right one bit at a time
                        If (num And remain) Then    'set pixel if bit set, else leave as cleared
                            setbit(((colnum * 32) + i) * 5, rownum * 5)
                        End If
                        remain = remain / 2        'shift remain to the right
                    Next i
                Next colnum
            Next rownum
            PB.Image = bm
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Frees file number 1 even after a failure, since SaveFile reuses that number.
            FileClose(1)
        End Try
    End Sub


    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' OpenFile only sets bits and never clears them, so the old drawing must be wiped
            ' first.
            clearbitmap()
            OpenFile(OpenFileDialog1.FileName)
        End If
    End Sub

    Sub SaveFile(ByRef filename As String)
        Dim colnum As UInt32
        Dim rownum As UInt32
        Dim colcounter As UInt32
        Dim bitnumber As UInt32

        Dim currentPixel As Color

        Try
            FileOpen(1, filename, OpenMode.Output)
            ' Writes 32 rows of 5 numbers, 160 lines in all. OpenFile reads them back in the same
            ' order.
            For rownum = 0 To 31    'rows
                For colnum = 0 To 4 'columns
                    bitnumber = 0   'reset bitnumber
                    For colcounter = 0 To 31
                        ' Shift before adding, so the first column ends up in bit 31. This must
                        ' mirror the bit order OpenFile reads.
                        bitnumber = bitnumber * 2
                        ' Only the top-left pixel of each 5x5 cell is sampled.
                        currentPixel = bm.GetPixel(((colnum * 32) + colcounter) * 5, (rownum * 5))
                        If (currentPixel.ToArgb = Color.Black.ToArgb) Then
                            bitnumber = bitnumber + 1
                        End If
                    Next colcounter
                    PrintLine(1, bitnumber.ToString)
                Next colnum
            Next rownum
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            FileClose(1)
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveFileDialog1.FileName = "PS3Banner.txt"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SaveFile(SaveFileDialog1.FileName)
        End If
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        clearbitmap()   'clear the bitmap
    End Sub
End Class
