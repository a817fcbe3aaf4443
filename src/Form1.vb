''' <summary>
''' A borderless on-screen ruler that can be dragged, flipped between horizontal and vertical,
''' resized by dragging a handle, minimized, and used to open more ruler windows. Its state lives in
''' hidden text boxes: TextBox2 holds the orientation ("1" horizontal, "2" vertical), TextBox1 the
''' chosen scale ("1", "2" or "3"), TextBox3 the current length along the ruler, TextBox4 the next
''' ruler number and TextBox5 the count of rulers. The layout routines read TextBox3, resize the
''' window and write the resulting length back. A drag begins in a MouseDown handler, which stores
''' the press point in mousePoint. The matching MouseMove handler then works from that point, and
''' MouseUp hides or closes the helper display.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Press point relative to the control pressed. It is shared by the move drag and the resize
    ''' drag, so each MouseDown overwrites it before its own MouseMove reads it.
    ''' </summary>
    Dim mousePoint As Point
    Dim ruleSize As Long '横幅【幅】拡張によるピクセル数
    Dim ruleSizeH As Long '横高さ【高さ】拡張によりピクセル数
    ''' <summary>
    ''' Set on the first Load so that later Load events do not reset the ruler.
    ''' </summary>
    Dim loaded As Boolean
    ''' <summary>
    ''' True from the minimize click until Resize sees the Minimized state. In that window of time
    ''' the taskbar button is kept.
    ''' </summary>
    Dim minimizing As Boolean

    Public Sub New()
        InitializeComponent()
        ' MouseDown on the bare form and on the ruler image both start a move, matching the two
        ' sources that PictureBox1_MouseMove handles.
        AddHandler Me.MouseDown, AddressOf PictureBox1_MouseDown
        AddHandler PictureBox1.MouseDown, AddressOf PictureBox1_MouseDown
        AddHandler PictureBox4.MouseDown, AddressOf PictureBox4_MouseDown
    End Sub

#Region "ウィンドウサイズの変更・移動"
    ''' <summary>
    ''' Starts a move drag. It also shows the X/Y labels, which PictureBox1_MouseUp hides again.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'ボタン１が押される時
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            '押された位置を覚えておく
            mousePoint = New Point(e.X, e.Y)
            Label1.Visible = True
            Label2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a resize drag. It records the window's width and height at the press so that the
    ''' moves can add the cursor offset to a fixed base. It also opens Form4 as the live size
    ''' readout, which PictureBox4_MouseUp closes.
    ''' </summary>
    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'ボタン１が押される時
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            '押された位置と現在のサイズを覚えておく
            mousePoint = New Point(e.X, e.Y)
            ruleSize = Me.Width
            ruleSizeH = Me.Height
            Form4.Show()
        End If
    End Sub


    ''' <summary>
    ''' e.X and e.Y are relative to the control, which moves with the form. The offset from the
    ''' press point is therefore the distance still to travel. Example: pressed at (10,5) and the
    ''' cursor is now at (14,5), so the form moves 4 px right and the cursor is back at (10,5)
    ''' relative to the control.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove, Me.MouseMove
        'ボタン１が押される時
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            'クリックされたカーソルのある座標から左上の座標へのずれ
            Dim gapX As Integer = e.X - mousePoint.X
            Dim gapY As Integer = e.Y - mousePoint.Y
            'フォームの左上座標を移動
            Me.Left = Me.Left + gapX
            Me.Top = Me.Top + gapY
        End If

        ' Runs on every move, even without a button held, so the labels always show the window
        ' position.
        Label1.Text = "X=" & Me.Left & "pixel"
        Label2.Text = "Y=" & Me.Top & "pixel"
    End Sub
#End Region

#Region "フォーム　回転"
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        'ビットマップ変数を作る
        Dim bmp As Bitmap

        'タテから選択したとき
        Select Case TextBox2.Text
            ' Horizontal to vertical: the layout is switched first, then a copy of the current
            ' image is rotated, so the chosen scale is kept.
            Case 1
                Call SIZE_TATE()
                bmp = New Bitmap(PictureBox1.Image)
                '回転するメソッドを呼び出す
                bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                'PictureBox1に画像を表示する
                PictureBox1.Image = bmp
                TextBox2.Text = "2"
                PictureBox4.Image = My.Resources.sizeh

            ' Vertical to horizontal: the unrotated resource for the stored scale is loaded again
            ' instead of rotating the image back. Any other orientation text matches neither case
            ' and nothing changes.
            Case 2 'ヨコから選択したとき
                Call SIZE_YOKO()
                '目盛りの大小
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
#End Region

#Region "フォームサイズ"
    ''' <summary>
    ''' Horizontal layout. The limits are set before the width, so the width from TextBox3 is
    ''' clamped to the range 400 to 2000. Example: "2500" gives a width of 2000, and "2000" is then
    ''' written back. PictureBox1 takes the clamped width, and the buttons sit in a row below it.
    ''' </summary>
    Public Sub SIZE_YOKO()
        Me.MinimumSize = New Size(400, 120) 'フォーム【最小】サイズ
        Me.MaximumSize = New Size(2000, 120) 'フォーム【最大】サイズ
        Me.Width = TextBox3.Text '幅900
        Me.Height = 120
        '★パーツ配置
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox1.Height = 50
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox2.Top = 62
        PictureBox2.Left = 12
        PictureBox3.Top = 62
        PictureBox3.Left = 58
        PictureBox4.Top = 62
        PictureBox4.Left = 104
        PictureBox5.Top = 62
        PictureBox5.Left = 150
        '最後に現在のWidth（幅）を書き込む
        TextBox3.Text = Me.Width
    End Sub
    ''' <summary>
    ''' Vertical counterpart of SIZE_YOKO. TextBox3 becomes the height, clamped to the range 400 to
    ''' 2000, and the buttons form a column left of the ruler strip.
    ''' </summary>
    Public Sub SIZE_TATE()
        Me.MinimumSize = New Size(120, 400) 'フォーム【最小】サイズ
        Me.MaximumSize = New Size(120, 2000) 'フォーム【最大】サイズ
        Me.Width = 120
        Me.Height = TextBox3.Text '幅900
        '★パーツ配置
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
        '★最後に現在のHeight（高さ）を書き込む
        TextBox3.Text = Me.Height
    End Sub
#End Region

    ''' <summary>
    ''' Only the axis of the current orientation is resized: new length = length at the press +
    ''' cursor offset. Example: a width of 900, pressed at x=10 and dragged to x=60, gives 950. The
    ''' MinimumSize and MaximumSize limits still apply. Form4 follows the window, and TextBox3 and
    ''' the readout show the resulting length.
    ''' </summary>
    Private Sub PictureBox4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseMove
        '横向きか縦向きかで調べる
        Select Case TextBox2.Text
            Case 1
                'ボタン１が押される時
                If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
                    Form4.Left = Me.Left + 94
                    Form4.Top = Me.Top + 48
                    Me.Width = e.X - mousePoint.X + ruleSize
                    TextBox3.Text = Me.Width
                    Form4.Label1.Text = Me.Width & " pixel"
                End If
            Case Else
                'ボタン１が押される時
                If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
                    Form4.Left = Me.Left + 8
                    Form4.Top = Me.Top + 94
                    Me.Height = e.Y - mousePoint.Y + ruleSizeH
                    TextBox3.Text = Me.Height
                    Form4.Label1.Text = Me.Height & " pixel"
                End If
        End Select
    End Sub
#Region "フォームロード"
    ''' <summary>
    ''' The first setup uses the designer's initial text box values: horizontal orientation, the
    ''' length in TextBox3 and the scale in TextBox1.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under Mono, Load comes again each time the window is recreated (a change of ShowInTaskbar
        ' does that); the ruler is set up only the first time, as on .NET.
        If loaded Then Exit Sub
        loaded = True
        Call SIZE_YOKO()

        ToolTip1.SetToolTip(PictureBox1, "移動")
        ToolTip1.SetToolTip(PictureBox2, "回転")
        ToolTip1.SetToolTip(PictureBox3, "最小化")
        ToolTip1.SetToolTip(PictureBox4, "サイズ変更")
        ToolTip1.SetToolTip(PictureBox5, "右クリックで設定")
        ToolTip1.SetToolTip(Me, "移動")

    End Sub
#End Region
#Region "フォーム最小化"
    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        ' The form is borderless and kept out of the taskbar, so the taskbar button is the only
        ' way back once it is minimized. It is turned on first: that recreates the window, which
        ' under Mono undoes a minimize made before it.
        minimizing = True
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Minimized
    End Sub
#End Region
    ''' <summary>
    ''' Keeps the taskbar button only while the window is minimized.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Only a minimized ruler keeps the taskbar button shown. The state is asked, not the size:
        ' under Mono a minimized window keeps its normal size. The recreated window can be resized
        ' before the window system has minimized it; until then the button stays.
        If Me.WindowState = FormWindowState.Minimized Then
            minimizing = False
        ElseIf Not minimizing Then
            Me.ShowInTaskbar = False
        End If
    End Sub

#Region "フォーム終了"
    Private Sub 終了QToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了QToolStripMenuItem.Click
        ' vbDefaultButton2 makes No the default button. End stops the program at once, including
        ' any other ruler windows.
        If MsgBox("PCR1を終了しますか？", vbYesNo + vbQuestion + vbDefaultButton2) = vbYes Then
            End
        End If

    End Sub
#End Region
#Region "目盛選択　デフォ"
    ''' <summary>
    ''' Middle scale (code "2"). The image is rotated only when the ruler is vertical. The menu
    ''' checks and TextBox1 keep these three scale handlers consistent with the rotate handler.
    ''' </summary>
    Private Sub CmToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmToolStripMenuItem1.Click


        PictureBox1.Image = My.Resources.ruler30
        If TextBox2.Text = "2" Then
            'ビットマップ変数を作る
            Dim bmp As Bitmap
            bmp = New Bitmap(PictureBox1.Image)
            '回転するメソッドを呼び出す
            bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            'PictureBox1に画像を表示する
            PictureBox1.Image = bmp
        End If
        '処理後、配置チェックをON/OFF
        CmToolStripMenuItem.Checked = False
        CmToolStripMenuItem1.Checked = True
        CmToolStripMenuItem2.Checked = False
        TextBox1.Text = "2"

    End Sub

    ''' <summary>
    ''' Scale code "1", using the ruler20 image.
    ''' </summary>
    Private Sub CmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmToolStripMenuItem.Click
        PictureBox1.Image = My.Resources.ruler20
        If TextBox2.Text = "2" Then
            'ビットマップ変数を作る
            Dim bmp As Bitmap
            bmp = New Bitmap(PictureBox1.Image)
            '回転するメソッドを呼び出す
            bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            'PictureBox1に画像を表示する
            PictureBox1.Image = bmp
        End If
        '処理後、配置チェックをON/OFF
        CmToolStripMenuItem.Checked = True
        CmToolStripMenuItem1.Checked = False
        CmToolStripMenuItem2.Checked = False
        'ステータス
        TextBox1.Text = "1"

    End Sub

    ''' <summary>
    ''' Scale code "3", using the ruler40 image.
    ''' </summary>
    Private Sub CmToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmToolStripMenuItem2.Click
        PictureBox1.Image = My.Resources.ruler40
        If TextBox2.Text = "2" Then
            'ビットマップ変数を作る
            Dim bmp As Bitmap
            bmp = New Bitmap(PictureBox1.Image)
            '回転するメソッドを呼び出す
            bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            'PictureBox1に画像を表示する
            PictureBox1.Image = bmp
        End If
        '処理後、配置チェックをON/OFF
        CmToolStripMenuItem.Checked = False
        CmToolStripMenuItem1.Checked = False
        CmToolStripMenuItem2.Checked = True
        'ステータス
        TextBox1.Text = "3"

    End Sub
#End Region

    ''' <summary>
    ''' Resets to horizontal, 900 px wide, with the middle scale. It repeats the SIZE_YOKO layout
    ''' with a fixed width instead of reading TextBox3, and it brings the window back down if its
    ''' top is above the screen.
    ''' </summary>
    Private Sub 初期設定SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 初期設定SToolStripMenuItem.Click

        TextBox1.Text = "2"
        TextBox2.Text = "1"
        Me.MinimumSize = New Size(400, 120) 'フォーム【最小】サイズ
        Me.MaximumSize = New Size(2000, 120) 'フォーム【最大】サイズ
        Me.Width = 900 ' 幅
        Me.Height = 120 '高さ
        '★パーツ配置
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        PictureBox1.Height = 50
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        '目盛り再設定
        PictureBox1.Image = My.Resources.ruler30

        PictureBox2.Top = 62
        PictureBox2.Left = 12
        PictureBox3.Top = 62
        PictureBox3.Left = 58
        PictureBox4.Top = 62
        PictureBox4.Left = 104
        '4の画像を元に戻す
        PictureBox4.Image = My.Resources.size
        PictureBox5.Top = 62
        PictureBox5.Left = 150
        '最後に現在のWidth（幅）を書き込む
        TextBox3.Text = Me.Width

        'メニューの設定も初期化
        CmToolStripMenuItem.Checked = False
        CmToolStripMenuItem1.Checked = True
        CmToolStripMenuItem2.Checked = False

        '画面の上にはみ出していたら
        If Me.Top < 0 Then
            Me.Top = 0
        End If

    End Sub

#Region "バージョン情報表示"
    Private Sub バージョン情報VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報VToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub
#End Region


    ''' <summary>
    ''' The limit test compares TextBox5 numerically. It stops once the count reaches 6.
    ''' </summary>
    Private Sub 新しいルーラーNToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新しいルーラーNToolStripMenuItem.Click

        'TextBox5の数が6だった場合
        If TextBox5.Text = 6 Then
            MsgBox("ルーラーの表示は5つまでです。", vbInformation, "お知らせ")
            Exit Sub
        End If

        ' Each click makes a separate Form3 instance, offset 30 px right and down from this ruler.
        ' When this ruler's top is above -30, the new one is placed at the top edge.
        Dim newform As Form3 '複数表示したいフォームForm3
        Dim rulerCount As String '表示番号保存　ルーラーの数をカウント

        rulerCount = TextBox4.Text
        '表示・座標は1つずらして新しい位置にする
        newform = New Form3
        newform.Show() '実行

        newform.Text = "PCR1-" & rulerCount 'タイトル名を生成
        '座標設定 追加フォームの位置を指定 縦
        If Me.Top < -30 Then
            '画面の上にはみ出している場合は上端にルーラーを追加
            newform.Top = 0
        Else
            newform.Top = Me.Top + 30
        End If
        newform.Left = Me.Left + 30

        'フォーム名を指定
        newform.Label1.Text = rulerCount '表示番号保存
        '目盛幅設定
        newform.Width = TextBox3.Text '幅900

        '目盛りの大小
        Select Case TextBox1.Text
            Case "1"
                newform.PictureBox1.Image = My.Resources.ruler20

            Case "2"
                newform.PictureBox1.Image = My.Resources.ruler30

            Case "3"
                newform.PictureBox1.Image = My.Resources.ruler40
            Case Else
                newform.PictureBox1.Image = My.Resources.ruler30
        End Select
        '目盛りの状態とメニューのチェックも渡す（回転して戻したときも同じ目盛りになる）
        newform.TextBox1.Text = TextBox1.Text
        newform.CmToolStripMenuItem.Checked = CmToolStripMenuItem.Checked
        newform.CmToolStripMenuItem1.Checked = CmToolStripMenuItem1.Checked
        newform.CmToolStripMenuItem2.Checked = CmToolStripMenuItem2.Checked

        'フォームカウントを次にずらす
        TextBox4.Text = rulerCount + 1
        '総ルーラー数を加算
        TextBox5.Text = TextBox5.Text + 1
    End Sub
#Region "フォームサイズ変更終了処理"
    Private Sub PictureBox4_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseUp
        ' Closes the size readout opened by PictureBox4_MouseDown.
        Form4.Close()
    End Sub
#End Region
    ''' <summary>
    ''' Ends a move drag by hiding the position labels that were shown at the press.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp, Me.MouseUp
        Label1.Visible = False
        Label2.Visible = False
    End Sub
End Class
