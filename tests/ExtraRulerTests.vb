' Extra rulers (Form3), opened from the main ruler's settings menu as the program does.
Public Class ExtraRulerTests
    ''' <summary>
    ''' Shorthand for the left mouse button; inside the lambdas, ruler.Left and extra.Left still
    ''' mean the form's Left, because they are qualified.
    ''' </summary>
    Private Shared ReadOnly Left As MouseButtons = MouseButtons.Left

    ''' <summary>
    ''' Collects every open Form3 into a new list, so callers can count them or close one while the
    ''' list stays fixed.
    ''' </summary>
    Private Shared Function ExtraRulers() As List(Of Global.pcr1.Form3)
        Return Application.OpenForms.OfType(Of Global.pcr1.Form3)().ToList()
    End Function

    <Fact>
    Public Sub NewRulerOpensNumberedOffsetWithTheMainLengthAndScale()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' Picks the settings scale whose image is 600 wide, so the new ruler can be
                   ' checked for inheriting it.
                   ruler.CmToolStripMenuItem.PerformClick()
                   ' Drags the resize button from (10, 10) to (110, 10), which is 100 pixels to
                   ' the right, so the main ruler grows from 900 to 1000.
                   Drag(ruler.PictureBox4, 110, 10)
                   ruler.新しいルーラーNToolStripMenuItem.PerformClick()
                   ' Single() also checks that the menu click opened exactly one extra ruler.
                   Dim extra = ExtraRulers().Single()
                   Assert.Equal({"PCR1-2", "2"}, {extra.Text, extra.Label1.Text})
                   ' The new ruler opens 30 pixels right of and below the main ruler.
                   Assert.Equal(New Point(ruler.Left + 30, ruler.Top + 30), extra.Location)
                   Assert.Equal(1000, extra.Width)
                   Assert.Equal(600, extra.PictureBox1.Image.Width)
                   ' The scale stays its own through a turn and back.
                   Raise(extra.PictureBox2, "Click")
                   ' Two rotate clicks turn the ruler and then turn it back. The 600 x 50 image
                   ' and the first menu item's check must survive this, rather than the default
                   ' 900 scale coming back.
                   Raise(extra.PictureBox2, "Click")
                   Assert.Equal(New Size(600, 50), extra.PictureBox1.Image.Size)
                   Assert.True(extra.CmToolStripMenuItem.Checked)
                   Assert.False(extra.CmToolStripMenuItem1.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtraRulerIsLaidOutAtTheMainLengthWhenItLoads()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   Drag(ruler.PictureBox4, 110, 10)
                   ' As the main ruler's menu does: the new ruler loads when it is shown.
                   Dim extra As New Global.pcr1.Form3
                   ' Shown without the menu; its Load alone must copy the main ruler's 1000 length
                   ' into the form, the scale box and TextBox3.
                   extra.Show()
                   Assert.Equal({1000, 1000}, {extra.Width, extra.PictureBox1.Width})
                   Assert.Equal("1000", extra.TextBox3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ASixthRulerIsRefusedWithAMessage()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' Opens four extra rulers, numbered 2 through 5.
                   For opened = 1 To 4
                       ruler.新しいルーラーNToolStripMenuItem.PerformClick()
                   Next
                   ' Sorted, because OpenForms keeps the order in which the forms were opened.
                   Assert.Equal({"PCR1-2", "PCR1-3", "PCR1-4", "PCR1-5"}, ExtraRulers().Select(Function(f) f.Text).OrderBy(Function(t) t))
                   ' Armed before the click: the message box is modal, so PerformClick returns
                   ' only after the polling timer presses OK.
                   Dim caption = AnswerMessageBox("OK")
                   ruler.新しいルーラーNToolStripMenuItem.PerformClick()
                   Assert.Equal("お知らせ", caption())
                   Assert.Equal(4, ExtraRulers().Count)
                   ' Closing one frees its slot; the numbers go on.
                   ExtraRulers().First().終了QToolStripMenuItem.PerformClick()
                   Assert.Equal(3, ExtraRulers().Count)
                   ruler.新しいルーラーNToolStripMenuItem.PerformClick()
                   ' The next ruler is numbered 6. Closing ruler 2 frees a slot, but its number is
                   ' not used again.
                   Assert.Contains("PCR1-6", ExtraRulers().Select(Function(f) f.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub NewRulerNearTheTopEdgeStartsAtTheTop()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' A ruler 30 pixels below Top = -100 would sit at -70; the new ruler's top is
                   ' brought up to 0 instead.
                   ruler.Top = -100
                   ruler.新しいルーラーNToolStripMenuItem.PerformClick()
                   Assert.Equal(0, ExtraRulers().Single().Top)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtraRulerMovesRotatesMinimizesResizesAndResetsOnItsOwn()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ruler.新しいルーラーNToolStripMenuItem.PerformClick()
                   Dim extra = ExtraRulers().Single()
                   Dim start = extra.Location
                   ' Dragging the ruler's background from (10, 10) to (30, 50) moves it by (20,
                   ' 40). Label3 and Label2 show only while the button is held.
                   Raise(extra, "MouseDown", Mouse(Left, 10, 10))
                   Assert.True(extra.Label3.Visible AndAlso extra.Label2.Visible)
                   Raise(extra, "MouseMove", Mouse(Left, 30, 50))
                   Raise(extra, "MouseUp", Mouse(Left, 30, 50))
                   Assert.Equal(New Point(start.X + 20, start.Y + 40), extra.Location)
                   Assert.False(extra.Label3.Visible)

                   Raise(extra.PictureBox4, "MouseDown", Mouse(Left, 10, 10))
                   Raise(extra.PictureBox4, "MouseMove", Mouse(Left, 110, 10))
                   ' The length readout on Form4 shows 900 + 100 = 1000 while the extra ruler is
                   ' resized. The main ruler keeps its 900.
                   Assert.Equal("1000 pixel", Forms.Form4.Label1.Text)
                   Raise(extra.PictureBox4, "MouseUp", Mouse(Left, 110, 10))
                   Assert.Equal(900, ruler.Width)
                   Raise(extra.PictureBox2, "Click")
                   ' Turning swaps the form to 120 x 1000.
                   Assert.Equal(New Size(120, 1000), extra.Size)
                   extra.CmToolStripMenuItem2.PerformClick()
                   ' Choosing a scale while turned loads it turned, at 50 x 1260.
                   Assert.Equal(New Size(50, 1260), extra.PictureBox1.Image.Size)
                   ' A vertical drag to (10, -40) is 50 pixels up, so 1000 - 50 = 950. The length
                   ' shows as the width once the ruler is turned back.
                   Drag(extra.PictureBox4, 10, -40)
                   Raise(extra.PictureBox2, "Click")
                   Assert.Equal(New Size(950, 120), extra.Size)
                   Assert.Equal(New Size(1260, 50), extra.PictureBox1.Image.Size)

                   ' Minimizes only this ruler; the main ruler stays Normal.
                   Raise(extra.PictureBox3, "Click")
                   ' A Resize can come before the window system has minimized the ruler.
                   Raise(extra, "Resize")
                   Settle(Function() extra.WindowState = FormWindowState.Minimized)
                   Assert.Equal(FormWindowState.Minimized, extra.WindowState)
                   Assert.True(extra.ShowInTaskbar)
                   Assert.Equal(FormWindowState.Normal, ruler.WindowState)
                   extra.WindowState = FormWindowState.Normal
                   ' Waits for both the restore and the removal of the taskbar entry, since the
                   ' Resize handling may trail the state change.
                   Settle(Function() extra.WindowState = FormWindowState.Normal AndAlso Not extra.ShowInTaskbar)
                   Assert.False(extra.ShowInTaskbar)

                   ' Reset brings back the horizontal 900 x 120 ruler and its 900-wide scale,
                   ' whatever length and scale were set before.
                   extra.初期設定SToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(900, 120), extra.Size)
                   Assert.Equal(New Size(900, 50), extra.PictureBox1.Image.Size)
                   Assert.True(extra.CmToolStripMenuItem1.Checked AndAlso Not extra.CmToolStripMenuItem2.Checked)
               End Sub)
    End Sub
End Class
