''' <summary>
''' A floating on-screen ruler window: it is moved by dragging its scale image or the form, resized
''' by dragging a handle, and switched between a horizontal and a vertical layout. Three text boxes
''' hold its state: TextBox2 the orientation ("1" horizontal, "2" vertical), TextBox1 the chosen
''' scale image ("1" to "3"), and TextBox3 the length in pixels, which the layout routines read to
''' size the form and then overwrite with the size actually applied. Each mouse-down records a grab
''' point that the matching mouse-move measures the drag from. The resize handle also records the
''' starting size and shows Form4 as a size readout until mouse-up closes it.
''' </summary>
Public Class Form3
    ''' <summary>
    ''' Grab point in coordinates of the control that was pressed; the move drag and the resize drag
    ''' both use it.
    ''' </summary>
    Dim mousePoint As System.Drawing.Point
    ''' <summary>
    ''' Form width when a resize drag starts; PictureBox4_MouseMove adds the horizontal drag
    ''' distance to it.
    ''' </summary>
    Dim ruleSize As Long
    ''' <summary>
    ''' Form height when a resize drag starts, used the same way for the vertical layout.
    ''' </summary>
    Dim ruleSizeH As Long
    Dim loaded As Boolean
    ''' <summary>
    ''' Set by PictureBox3_Click and cleared by Form3_Resize once the window is minimized.
    ''' </summary>
    Dim minimizing As Boolean

    Public Sub New()
        InitializeComponent()
        ' The form and the scale image share one handler, so pressing on empty form area also
        ' starts a move.
        AddHandler Me.MouseDown, AddressOf PictureBox1_MouseDown
        AddHandler PictureBox1.MouseDown, AddressOf PictureBox1_MouseDown
        AddHandler PictureBox4.MouseDown, AddressOf PictureBox4_MouseDown
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Masking with And accepts a left press even when other buttons are held too.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            ' PictureBox1_MouseMove moves the form by the distance from this point.
            Me.mousePoint = New System.Drawing.Point(e.X, e.Y)
            Label3.Visible = True
            Label2.Visible = True
        End If
    End Sub

    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            ' PictureBox4_MouseMove adds the drag distance to the size kept here.
            Me.mousePoint = New System.Drawing.Point(e.X, e.Y)
            ruleSize = Me.Width
            ruleSizeH = Me.Height
            Form4.Show()
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove, Me.MouseMove
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            'マウスポインタの位置がキャプチャ時からどれだけ移動したか算出し、
            'その分だけフォームを移動させる
            Me.Left = Me.Left + (e.X - Me.mousePoint.X)
            Me.Top = Me.Top + (e.Y - Me.mousePoint.Y)
        End If
        ' Updated on every move, but the labels are visible only between mouse-down and mouse-up.
        Label3.Text = "X=" & Me.Left & "pixel"
        Label2.Text = "Y=" & Me.Top & "pixel"
    End Sub
    '回転
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' The orientation text is compared with the numbers 1 and 2, so it must hold numeric text;
        ' any other number changes nothing.
        Select Case TextBox2.Text
            Case 1
                ' Layout comes first, then the image already shown is rotated, which keeps the
                ' chosen scale.
                SIZE_TATE()

                Dim bmp As New Bitmap(PictureBox1.Image)
                bmp.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
                PictureBox1.Image = bmp
                TextBox2.Text = "2"
                PictureBox4.Image = My.Resources.sizeh
            Case 2
                ' Going back to horizontal reloads the unrotated image rather than rotating again;
                ' an unknown scale value falls back to the 30 image.
                SIZE_YOKO()
                Select Case TextBox1.Text
                    Case "1"
                        PictureBox1.Image = My.Resources.ruler20
                    Case "2"
                        PictureBox1.Image = My.Resources.ruler30
                    Case "3"
                        PictureBox1.Image = My.Resources.ruler40
                    Case Else
                        PictureBox1.Image = My.Resources.ruler30
                End Select
                TextBox2.Text = "1"
                PictureBox4.Image = My.Resources.size
        End Select

    End Sub

    ''' <summary>
    ''' Horizontal layout: form 120 high, length from TextBox3, scale strip 50 high across the top,
    ''' buttons in a row below it.
    ''' </summary>
    Sub SIZE_YOKO()
        Me.MinimumSize = New Size(400, 120)
        Me.MaximumSize = New Size(2000, 120)

        Me.Width = Me.TextBox3.Text
        Me.Height = 120
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox1.Height = 50

        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

        ' Buttons sit 46 pixels apart, starting at 12.
        PictureBox2.Top = 62
        PictureBox2.Left = 12

        PictureBox3.Top = 62
        PictureBox3.Left = 58

        PictureBox4.Top = 62
        PictureBox4.Left = 104
        PictureBox5.Top = 62
        PictureBox5.Left = 150

        Label1.Top = 62
        Label1.Left = 196
        TextBox3.Text = Me.Width
    End Sub
    ''' <summary>
    ''' Vertical layout, mirroring SIZE_YOKO: form 120 wide, length from TextBox3 used as height,
    ''' strip at the right edge, buttons in a column.
    ''' </summary>
    Sub SIZE_TATE()
        Me.MinimumSize = New Size(120, 400)
        Me.MaximumSize = New Size(120, 2000)
        Me.Width = 120
        Me.Height = Me.TextBox3.Text

        PictureBox1.Top = 0
        PictureBox1.Left = 70
        PictureBox1.Width = 50
        PictureBox1.Height = Me.Height

        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

        PictureBox2.Top = 12
        PictureBox2.Left = 18

        PictureBox3.Top = 58
        PictureBox3.Left = 18

        PictureBox4.Top = 104
        PictureBox4.Left = 18

        PictureBox5.Top = 150
        PictureBox5.Left = 18
        Label1.Top = 196
        Label1.Left = 18


        TextBox3.Text = Me.Height
    End Sub

    ''' <summary>
    ''' The handle's position never depends on the form size, so e.X or e.Y keeps measuring the
    ''' whole drag from the grab point. Start width 900, grabbed at X=20, pointer at X=70: the new
    ''' width is 950, before the size limits clamp it.
    ''' </summary>
    Private Sub PictureBox4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseMove


        Select Case TextBox2.Text
            Case 1
                If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
                    ' The readout is moved each event to stay at a fixed offset from the ruler.
                    Form4.Left = Me.Left + 94
                    Form4.Top = Me.Top + 48
                    'マウスポインタの位置がキャプチャ時からどれだけ移動したか算出し、
                    'その分だけフォームを移動させる
                    Me.Width = e.X - Me.mousePoint.X + ruleSize
                    ' Keeping the length in TextBox3 lets a later rotation reuse it as the new
                    ' height or width.
                    TextBox3.Text = Me.Width
                    Form4.Label1.Text = Me.Width & " pixel"

                End If

            ' Covers the vertical layout and any other orientation value.
            Case Else
                If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
                    Form4.Left = Me.Left + 8
                    Form4.Top = Me.Top + 94
                    Me.Height = e.Y - Me.mousePoint.Y + ruleSizeH
                    TextBox3.Text = Me.Height
                    Form4.Label1.Text = Me.Height & " pixel"
                End If

        End Select

    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under Mono, Load comes again each time the window is recreated (a change of ShowInTaskbar
        ' does that); the ruler is set up only the first time, as on .NET.
        If loaded Then Exit Sub
        loaded = True

        ' Form1's length is copied in first, so that SIZE_YOKO lays the ruler out at it.
        TextBox3.Text = Form1.TextBox3.Text
        SIZE_YOKO()

        ToolTip1.SetToolTip(PictureBox1, "移動")
        ToolTip1.SetToolTip(PictureBox2, "回転")
        ToolTip1.SetToolTip(PictureBox3, "最小化")
        ToolTip1.SetToolTip(PictureBox4, "サイズ変更")
        ToolTip1.SetToolTip(PictureBox5, "右クリックで設定")
        ToolTip1.SetToolTip(Me, "移動")


    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        ' The taskbar entry comes first: turning it on recreates the window, which under Mono
        ' undoes a minimize made before it.
        minimizing = True
        Me.ShowInTaskbar = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
    End Sub
    Private Sub Form3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only a minimized ruler keeps the taskbar entry from PictureBox3; it goes when the ruler
        ' is restored. A Resize that comes before the window system has minimized it keeps it.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            ' Clearing the flag here lets the next non-minimized Resize, the restore, drop the
            ' taskbar entry.
            minimizing = False
        ElseIf Not minimizing Then
            Me.ShowInTaskbar = False
        End If


    End Sub

    Private Sub 終了QToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If MsgBox("PCR1を終了しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            'PCR1の終了処理
            End
        End If


    End Sub

    ''' <summary>
    ''' The fresh resource is rotated when the ruler is vertical, so it matches the current
    ''' orientation. TextBox1 records the choice so that rotating back to horizontal reloads the
    ''' same scale.
    ''' </summary>
    Private Sub CmToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmToolStripMenuItem1.Click
        PictureBox1.Image = My.Resources.ruler30
        If TextBox2.Text = "2" Then
            Dim bmp As New Bitmap(PictureBox1.Image)
            bmp.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
            PictureBox1.Image = bmp
        End If

        ' Exactly one scale menu item stays checked.
        Me.CmToolStripMenuItem.Checked = False
        Me.CmToolStripMenuItem1.Checked = True
        Me.CmToolStripMenuItem2.Checked = False
        TextBox1.Text = "2"

    End Sub

    ''' <summary>
    ''' Same as CmToolStripMenuItem1_Click, for the 20 image and scale value "1".
    ''' </summary>
    Private Sub CmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmToolStripMenuItem.Click
        PictureBox1.Image = My.Resources.ruler20
        If TextBox2.Text = "2" Then
            Dim bmp As New Bitmap(PictureBox1.Image)

            bmp.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
            PictureBox1.Image = bmp
        End If

        Me.CmToolStripMenuItem.Checked = True
        Me.CmToolStripMenuItem1.Checked = False
        Me.CmToolStripMenuItem2.Checked = False
        TextBox1.Text = "1"

    End Sub

    ''' <summary>
    ''' Same as CmToolStripMenuItem1_Click, for the 40 image and scale value "3".
    ''' </summary>
    Private Sub CmToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmToolStripMenuItem2.Click
        PictureBox1.Image = My.Resources.ruler40
        If TextBox2.Text = "2" Then
            Dim bmp As New Bitmap(PictureBox1.Image)
            bmp.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
            PictureBox1.Image = bmp
        End If

        Me.CmToolStripMenuItem.Checked = False
        Me.CmToolStripMenuItem1.Checked = False
        Me.CmToolStripMenuItem2.Checked = True
        TextBox1.Text = "3"
    End Sub

    ''' <summary>
    ''' Resets to the horizontal layout of SIZE_YOKO with the 30 image. The width is fixed at 900
    ''' instead of read from TextBox3, and it is then stored there.
    ''' </summary>
    Private Sub 初期設定SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 初期設定SToolStripMenuItem.Click
        TextBox1.Text = "2"
        TextBox2.Text = "1"
        Me.MinimumSize = New Size(400, 120)
        Me.MaximumSize = New Size(2000, 120)
        Me.Width = 900
        Me.Height = 120
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox1.Height = 50

        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox1.Image = My.Resources.ruler30

        PictureBox2.Top = 62
        PictureBox2.Left = 12

        PictureBox3.Top = 62
        PictureBox3.Left = 58

        PictureBox4.Top = 62
        PictureBox4.Left = 104
        PictureBox4.Image = My.Resources.size

        PictureBox5.Top = 62
        PictureBox5.Left = 150
        TextBox3.Text = Me.Width
        Label1.Top = 62
        Label1.Left = 196

        CmToolStripMenuItem.Checked = False
        CmToolStripMenuItem1.Checked = True
        CmToolStripMenuItem2.Checked = False

    End Sub

    Private Sub 終了QToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了QToolStripMenuItem.Click
        Me.Close()
        ' After closing, the number held in Form1.TextBox5 is reduced by one through implicit
        ' numeric conversion of its text.
        Form1.TextBox5.Text = Form1.TextBox5.Text - 1
    End Sub

    Private Sub PictureBox4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseUp
        ' Closes the size readout shown by PictureBox4_MouseDown.
        Form4.Close()
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp, Me.MouseUp
        ' Hides the position labels shown while a move drag is under way.
        Label3.Visible = False
        Label2.Visible = False
    End Sub
End Class
