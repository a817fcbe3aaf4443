' The main ruler's jobs, through the default instance Form1 that the program starts with.
Public Class RulerTests
    ''' <summary>
    ''' Shorthand for the left mouse button, used by Mouse().
    ''' </summary>
    Private Shared ReadOnly Left As MouseButtons = MouseButtons.Left

    <Fact>
    Public Sub RulerOpensHorizontalSeeThroughAndOnTop()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' The ruler opens horizontal at 900 x 120. Its scale image is 900 x 50,
                   ' matching the checked CmToolStripMenuItem1.
                   Assert.Equal(New Size(900, 120), ruler.Size)
                   Assert.Equal(New Size(900, 50), ruler.PictureBox1.Image.Size)
                   Assert.True(ruler.CmToolStripMenuItem1.Checked)
                   Assert.True(ruler.TopMost)
                   Assert.Equal(0.75, ruler.Opacity)
                   Assert.False(ruler.ShowInTaskbar)
                   For Each tool In {ruler.PictureBox2, ruler.PictureBox3, ruler.PictureBox4, ruler.PictureBox5}
                       Assert.Equal(New Size(40, 40), tool.Image.Size)
                   Next
                   ' The settings menu hangs on PictureBox5, so right-clicking that tool opens it.
                   Assert.Same(ruler.ContextMenuStrip1, ruler.PictureBox5.ContextMenuStrip)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheScaleOrTheBackgroundMovesTheRulerWithReadouts()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' The ruler can be gripped by its scale image or by the form itself. Start is
                   ' read again on each pass because the first drag has already moved the form.
                   For Each grip As Control In {ruler.PictureBox1, ruler}
                       Dim start = ruler.Location
                       Raise(grip, "MouseDown", Mouse(Left, 10, 10))
                       Assert.True(ruler.Label1.Visible AndAlso ruler.Label2.Visible)
                       ' The move from (10, 10) to (60, 40) shifts the ruler by (50, 30), and
                       ' Label1 reads out the new left edge.
                       Raise(grip, "MouseMove", Mouse(Left, 60, 40))
                       Assert.Equal(New Point(start.X + 50, start.Y + 30), ruler.Location)
                       Assert.Equal("X=" & (start.X + 50) & "pixel", ruler.Label1.Text)
                       Raise(grip, "MouseUp", Mouse(Left, 60, 40))
                       Assert.False(ruler.Label1.Visible OrElse ruler.Label2.Visible)
                   Next
                   ' Only the left button grips the ruler.
                   Dim still = ruler.Location
                   ' Pressing and moving with the right button must neither show the readouts nor
                   ' move the ruler.
                   Raise(ruler.PictureBox1, "MouseDown", Mouse(MouseButtons.Right, 10, 10))
                   Raise(ruler.PictureBox1, "MouseMove", Mouse(MouseButtons.Right, 60, 40))
                   Assert.False(ruler.Label1.Visible)
                   Assert.Equal(still, ruler.Location)
               End Sub)
    End Sub

    <Fact>
    Public Sub RotateTurnsTheRulerAndBackReloadingTheChosenScale()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' Picks the 600-wide scale before turning, so the test can check that the
                   ' turned image is that scale and not the default.
                   ruler.CmToolStripMenuItem.PerformClick()
                   Raise(ruler.PictureBox2, "Click")
                   Assert.Equal(New Size(120, 900), ruler.Size)
                   Assert.Equal(New Size(50, 600), ruler.PictureBox1.Image.Size)
                   ' When turned, the scale sits flush against the right edge: 120 - 50 = 70, and
                   ' it runs the full 900 height.
                   Assert.Equal(New Rectangle(70, 0, 50, 900), ruler.PictureBox1.Bounds)
                   ' TextBox2 holds "2" while the ruler is turned and "1" when it is horizontal.
                   Assert.Equal("2", ruler.TextBox2.Text)
                   Raise(ruler.PictureBox2, "Click")
                   Assert.Equal(New Size(900, 120), ruler.Size)
                   Assert.Equal(New Size(600, 50), ruler.PictureBox1.Image.Size)
                   Assert.Equal("1", ruler.TextBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub MinimizeGivesATaskbarEntryOnlyWhileMinimized()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' Turns the ruler first, so the final size check shows that minimizing and
                   ' restoring keep the 120 x 900 shape.
                   Raise(ruler.PictureBox2, "Click")
                   Raise(ruler.PictureBox3, "Click")
                   ' A Resize can come before the window system has minimized the ruler.
                   Raise(ruler, "Resize")
                   ' The minimize is asked of the window system, so the state is polled rather
                   ' than read at once.
                   Settle(Function() ruler.WindowState = FormWindowState.Minimized)
                   Assert.Equal(FormWindowState.Minimized, ruler.WindowState)
                   Assert.True(ruler.ShowInTaskbar)
                   ruler.WindowState = FormWindowState.Normal
                   Settle(Function() ruler.WindowState = FormWindowState.Normal AndAlso Not ruler.ShowInTaskbar)
                   Assert.False(ruler.ShowInTaskbar)
                   ' A turned ruler stays turned through it.
                   Assert.Equal(New Size(120, 900), ruler.Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheResizeButtonChangesTheLengthWithAReadout()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' Pressing the resize button opens Form4 as the length readout.
                   Raise(ruler.PictureBox4, "MouseDown", Mouse(Left, 10, 10))
                   Dim readout = Forms.Form4
                   Assert.True(readout.Visible)
                   ' The move from x 10 to 60 adds 50, so 900 becomes 950.
                   Raise(ruler.PictureBox4, "MouseMove", Mouse(Left, 60, 10))
                   Assert.Equal(950, ruler.Width)
                   Assert.Equal("950 pixel", readout.Label1.Text)
                   Raise(ruler.PictureBox4, "MouseUp", Mouse(Left, 60, 10))
                   ' Releasing the button closes the readout, which disposes the default instance.
                   Assert.True(readout.IsDisposed)
                   ' The length is kept through rotation, and a vertical drag changes it too.
                   Raise(ruler.PictureBox2, "Click")
                   Assert.Equal(New Size(120, 950), ruler.Size)
                   ' When turned, the drag's vertical motion changes the length: 10 to -90 is
                   ' -100, so 950 becomes 850.
                   Drag(ruler.PictureBox4, 10, -90)
                   Assert.Equal(850, ruler.Height)
                   Raise(ruler.PictureBox2, "Click")
                   Assert.Equal(New Size(850, 120), ruler.Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResizeIsClampedTo400Through2000()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   Raise(ruler.PictureBox4, "MouseDown", Mouse(Left, 10, 10))
                   ' A drag this far left would leave a negative width; the ruler stops at 400
                   ' instead.
                   Raise(ruler.PictureBox4, "MouseMove", Mouse(Left, -1000, 10))
                   Settle(Function() ruler.Width = 400)
                   Assert.Equal(New Size(400, 120), ruler.Size)
                   ' A drag this far right would pass 2000; the ruler stops there.
                   Raise(ruler.PictureBox4, "MouseMove", Mouse(Left, 3000, 10))
                   Settle(Function() ruler.Width = 2000)
                   Assert.Equal(New Size(2000, 120), ruler.Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsMenuChoosesOneScaleTurnedWhenVertical()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' The three scale items load images 600, 900 and 1260 wide, and store "1", "2"
                   ' and "3" in TextBox1.
                   Dim items = {ruler.CmToolStripMenuItem, ruler.CmToolStripMenuItem1, ruler.CmToolStripMenuItem2}
                   Dim widths = {600, 900, 1260}
                   For chosen = 0 To 2
                       items(chosen).PerformClick()
                       Assert.Equal(widths(chosen), ruler.PictureBox1.Image.Width)
                       Assert.Equal(CStr(chosen + 1), ruler.TextBox1.Text)
                       ' Only the chosen item is checked after each click.
                       Assert.Equal({chosen = 0, chosen = 1, chosen = 2}, items.Select(Function(i) i.Checked))
                   Next
                   Raise(ruler.PictureBox2, "Click")
                   ' Choosing a scale while turned loads that scale turned, at 50 x 600.
                   ruler.CmToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(50, 600), ruler.PictureBox1.Image.Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResetGoesBackToHorizontal900And30cm()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ruler.CmToolStripMenuItem2.PerformClick()
                   Raise(ruler.PictureBox2, "Click")
                   ' Sets a turned 1260 scale and an off-screen top, so the reset has all three to
                   ' undo.
                   ruler.Top = -200
                   ruler.初期設定SToolStripMenuItem.PerformClick()
                   Assert.Equal(New Size(900, 120), ruler.Size)
                   Assert.Equal(New Size(900, 50), ruler.PictureBox1.Image.Size)
                   ' Reset restores scale choice "2", horizontal "1" and length "900" in the text
                   ' boxes, and checks only the middle item.
                   Assert.Equal({"2", "1", "900"}, {ruler.TextBox1.Text, ruler.TextBox2.Text, ruler.TextBox3.Text})
                   Assert.Equal({False, True, False}, {ruler.CmToolStripMenuItem.Checked, ruler.CmToolStripMenuItem1.Checked, ruler.CmToolStripMenuItem2.Checked})
                   Assert.Equal(0, ruler.Top)
               End Sub)
    End Sub

    <Fact>
    Public Sub VersionInformationShowsTitleAndVersionAndItsButtonClosesIt()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   Dim shown As String = Nothing
                   ' Armed before the menu click: Form2 is modal, so PerformClick returns only
                   ' after the timer has read its labels and pressed Button1.
                   WhenOpen(Function() Forms.Form2,
                            Sub(dialog)
                                shown = Forms.Form2.Label1.Text & " " & Forms.Form2.Label2.Text
                                Forms.Form2.Button1.PerformClick()
                            End Sub)
                   ruler.バージョン情報VToolStripMenuItem.PerformClick()
                   ' The title and version come from the assembly's own information.
                   Assert.Equal("pcr1 Version 1.0.0.0", shown)
                   Assert.False(Forms.Form2.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuitAnsweredNoKeepsTheRuler()
        Ui.Run(Sub()
                   Dim ruler = Forms.Form1
                   ruler.Show()
                   ' Answers No to the quit question; the caption shows it came from the program's
                   ' own message box.
                   Dim caption = AnswerMessageBox("No")
                   ruler.終了QToolStripMenuItem.PerformClick()
                   Assert.Equal("pcr1", caption())
                   Assert.True(ruler.Visible)
               End Sub)
    End Sub
End Class
