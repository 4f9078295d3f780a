' Draws a 3D line drawing in PictureBox1 from the records in File10 under Curdr, over an optional
' grid, center lines and axes, seen from a view chosen on the toolbar. Each view button sets type
' and the ia/angL lists and calls rot3dp. It then redraws through SlidePlot with reset 1, which
' recomputes extents and scale. Toggle buttons and Paint redraw with reset 0, which keeps the
' current scale and origin. SlidePlot draws into the shared grp field, so every caller sets grp
' first. A left-drag rectangle zooms by changing Scal, xp and yp before a redraw.
Imports System.IO

Public Class FormGraphKeyMizo
    ''' <summary>
    ''' One flag each for grid, center lines, axes and circles, in that order; each mirrors its
    ''' toolbar button and is read on every redraw.
    ''' </summary>
    Dim icl, ictr, ixyz, icir As Boolean   'Boolean 型は、True または False のいずれかの値だけを持つデータ型です。 表示座標系
    ''' <summary>
    ''' Only indexes from 1 are used here; each view writes a list whose end is marked by a 0 entry
    ''' in ia.
    ''' </summary>
    Dim ia(6) As Integer
    Dim angL(6) As Double

    ''' <summary>
    ''' Passed to carln: 1 for the XY and oblique views, 2 for XZ, 3 for YZ.
    ''' </summary>
    Dim type As Integer   'int当たり判別変数

    ''' <summary>
    ''' Shared by grid, center lines and axes; SlidePlot resets color and width before each use.
    ''' </summary>
    Dim nxtPen As Pen = New Pen(Color.Silver, 1)  ' 定義されていてもSub内に記述しないと有効にならない
    Dim myBrush As New SolidBrush(Color.Red)

    Dim Pwidth, Pheight As Integer    'int 画面サイズ    

    ''' <summary>
    ''' Set only by a left press, cleared by any MouseUp; MouseMove draws the frame only while it is
    ''' set.
    ''' </summary>
    Dim isDrag As Boolean = False
    ''' <summary>
    ''' Screen coordinates of the dashed frame, kept so the same frame can be drawn again to erase
    ''' it.
    ''' </summary>
    Dim theRectangle As New Rectangle(New Point(0, 0), New Size(0, 0))
    Dim startPoint As Point
    Dim endPoint As Point
    ''' <summary>
    ''' Drag corners converted to PictureBox1 client coordinates.
    ''' </summary>
    Dim Pos1, Pos2 As Point

    Private Sub FormGraphKeyMizo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        icl = True
        ictr = True
        ixyz = True
        icir = True
        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True
        ToolBtnAxis.Checked = True
        ToolBtnCir.Checked = True
        type = 1
        ia(1) = 0
        ' ia(1) = 0 ends the list at once, giving the plain XY view on first show.
        rot3dp(ia, angL)
        MaxMinArea(Area1)

        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height

        ' Sets the scale from the picture size; the check below reads the resulting Scal.
        setscale(Pwidth, Pheight, 0.9)

        ' A scale above 1000 closes the form instead of drawing.
        If Scal > 1000 Then
            MsgBox("倍率：" & Scal & "　大きすぎて描画できません。")
            Me.Close()
        End If

        If English = True Then
            Me.Text = "Base Plane, Key Slot, U Slot, Side Cutter " & " Draw ( grid interval 10mm )"

            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"
        End If

    End Sub

    Private Sub ToolDisplay_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click
        ' SlidePlot draws into the shared grp, so this handler creates it and disposes it
        ' afterwards.
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' With reset 1, extents and scale are rebuilt from Area1 and the picture size, undoing any
    ''' zoom; with 0, the current scale and origin are kept.
    ''' </summary>
    Private Sub SlidePlot(ByVal reset As Integer)
        Try
            ' Clearing first makes each redraw replace the previous picture.
            grp.Clear(Color.Black) ' background dark  Clear画面クリア
            Dim res As Double


            If reset = 1 Then
                MaxMinArea(Area1)
                Dim picW As Integer = PictureBox1.Width
                Dim picH As Integer = PictureBox1.Height
                setscale(picW, picH, 0.9)
            End If

            ' Fixed 10 mm grid step, matching the English title.
            res = 10     ' grid interval default

            If icl = True Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                carln(type, res, nxtPen)
            End If

            If ictr = True Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                cenln(nxtPen)
            End If

            If ixyz = True Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                zahyokei(nxtPen)
            End If



            ' File data is drawn last, so it lies on top of grid, center lines and axes.
            ncplot20()


        Catch ex As System.Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub plotKeyMizo()
        Dim linesL(4) As Line
        Dim linep(4) As Pnt3D

        myPen.Color = Color.Magenta  ' 色の設定
        myPen.Width = 2

        Dim i As Integer
        For i = 1 To 4
            linesL(i) = New Line
            linep(i) = New Pnt3D
        Next

        Call Imono.Get4Line(linesL)

        linep(1).Pt = linesL(1).SP   ' レイヤー１　底面
        linep(1).Z = 0#
        linep(2).Pt = linesL(1).EP
        linep(2).Z = 0#
        linep(3).Pt = linesL(3).SP
        linep(3).Z = 0#
        linep(4).Pt = linesL(3).EP
        linep(4).Z = 0#

        Call FilPolygn(Brushes.Pink, linep)  ' 3D plot  Graphicsオブジェクト
        myPen.color = Color.White  ' ホワイト
        Call GoLinL(linesL(1), 0, 0)
        Call GoLinL(linesL(2), 0, 0)
        Call GoLinL(linesL(3), 0, 0)
        Call GoLinL(linesL(4), 0, 0)
        Call GoLinP(linesL(1).SP, 0, linesL(1).SP, -100)
        Call GoLinP(linesL(1).EP, 0, linesL(1).EP, -100)
        Call GoLinP(linesL(3).SP, 0, linesL(3).SP, -100)
        Call GoLinP(linesL(3).EP, 0, linesL(3).EP, -100)

    End Sub

    ''' <summary>
    ''' Reads File10 as pairs of lines: a numeric record code, then space-separated values, until
    ''' end of file or code -9999. Codes 1011 and 1012 draw solid and dashed polylines after movf2,
    ''' 1013 arrows, 1014 circles and -9988 arcs; other codes are read and ignored.
    ''' </summary>
    Private Sub ncplot20()
        Dim s As String   ' データ取得用文字列  String
        Dim dat As Integer   '                  Integer
        Dim stxt() As String
        Dim tmp As String
        Dim i As Integer
        Dim P(10) As Double   '  Double
        Dim mp(3) As Double
        ' The reader is opened before the Try, and the Finally closes it however the loop ends.
        Ssr = New StreamReader(Curdr & "\File10")   ' ファイルを読み込みモードで開く
        Try

        myPen.Color = Color.Cyan
        myPen.width = 1
        myPenD.Color = Color.Yellow
        myPenD.width = 1
        Do
            s = Ssr.ReadLine  ' 文字列を1行取得する

            If s Is Nothing Then  ' ファイルの終端に到達した場合  終端になるとNothingが返る
                Exit Do
            End If

            ' Implicit conversion; a non-numeric line throws and is reported by SlidePlot's Catch.
            dat = s  ' データ種類

            If dat = -9999 Then  ' 終了データ（必須）
                Exit Do
            End If

            s = Ssr.ReadLine  ' 文字列を1行取得する
            ' Split on a single space, so double spaces give empty fields that fail the conversion
            ' below.
            stxt = s.Split(" "c)  ' 空白で切り分け  半角スペースは Chr(32)   全角スペースは Chr(12288)   "  "(ダブルクオーテーションの間に半角1文字）で囲えば char として変換される
            i = 0
            For Each tmp In stxt
                i = i + 1
                ' Values fill P from index 1, so a line may hold at most ten; slots a shorter line
                ' does not reach keep the previous record's values.
                P(i) = tmp
            Next


            If dat = 1011 Or dat = 1012 Then
                Call movf2(3, P, 4, mp, 1)    '  Sub プロシージャは値を返さないので「Call 」を入れる
                If dat = 1011 Then
                    Call GoLine(P, mp)  ' 折れ線移動
                Else
                    Call GoLineD(P, mp)  ' 折れ線移動  点線
                End If
            ElseIf dat = 1013 Then
                Call pltArr(P)  ' 矢印
            ElseIf dat = 1014 And icir = True Then
                Call dspCir(P)  ' 円
            ElseIf dat = -9988 Then   ' 円弧
                Call dspArc(P)  ' 円弧
            End If
        Loop While s IsNot Nothing

        Finally
            Ssr.Close()  ' ファイルを閉じる
        End Try
    End Sub

    Private Sub ToolXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click

        ' Plain XY view: an empty rotation list, with type 1 for the grid.
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub


    Private Sub ToolXZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXZ.Click

        ' XZ view: one rotation, axis code 3 by -90, then the 0 end marker.
        type = 2
        ia(1) = 3
        angL(1) = -90
        ia(2) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolYZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolYZ.Click

        ' YZ view: two rotations, axis codes 1 and then 3, each by -90.
        type = 3
        ia(1) = 1
        angL(1) = -90
        ia(2) = 3
        angL(2) = -90
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()


    End Sub

    ''' <summary>
    ''' Oblique views share the pattern of axis code 1 by angL(1), then axis code 3 by angL(2). The
    ''' View buttons differ only in these two angles; here they are 30 and -60.
    ''' </summary>
    Private Sub ToolView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1.Click

        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' Same first angle as View1, with -30 instead of -60 as the second.
    ''' </summary>
    Private Sub ToolView1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        ia(1) = 1
        angL(1) = -30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' First angle -150; View3a below pairs it with -30.
    ''' </summary>
    Private Sub ToolView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' First angle 150 with second -60; all oblique views keep type 1.
    ''' </summary>
    Private Sub ToolView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1
        angL(1) = 150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()

    End Sub


    ''' <summary>
    ''' Each toggle copies its button's Checked state into its flag and redraws with reset 0, so the
    ''' current zoom is kept.
    ''' </summary>
    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click
        If ToolBtnCarline.Checked = True Then
            icl = True
        Else
            icl = False
        End If

        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()

    End Sub

    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click
        If ToolBtnCentLine.Checked = True Then
            ictr = True
        Else
            ictr = False
        End If

        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()


    End Sub

    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click
        If ToolBtnAxis.Checked = True Then
            ixyz = True
        Else
            ixyz = False
        End If

        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' Uses the Graphics supplied by the event, which this handler does not dispose; reset 0 keeps
    ''' any zoom through repaints.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        grp = e.Graphics   ' Graphics オブジェクトを取得
        SlidePlot(0)    ' これを描くようにOSから通達がある
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub

    Private Sub ToolBtnCir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCir.Click
        If ToolBtnCir.Checked = True Then
            icir = True
        Else
            icir = False
        End If

        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()

    End Sub

    '' ドラッグ開始
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown


        '左クリックの時だけ反応
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only the left button starts the frame, but the start point below is recorded for any
            ' button.
            isDrag = True
        End If
        'イベントを発生させたコントロール
        Dim ctrl As Control = DirectCast(sender, Control)
        'フォーム上のX座標とY座標を取得
        startPoint = ctrl.PointToScreen(New Point(e.X, e.Y))
        ' Cleared so a press without movement is caught by the zero check in MouseUp.
        endPoint = New Point(0, 0)

    End Sub

    'マウスオーバー
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        ' The first call erases the previous frame by drawing it again; the second draws the new
        ' one.
        If isDrag = True Then

            '現在の位置に対して反転矩形を描く
            System.Windows.Forms.ControlPaint.DrawReversibleFrame( _
                theRectangle, _
                Me.BackColor, _
                System.Windows.Forms.FrameStyle.Dashed)

            'イベントを発生させたコントロール
            Dim ctrl As Control = DirectCast(sender, Control)
            '移動中の座標を取得する
            'フォーム上のX座標とY座標を取得
            endPoint = ctrl.PointToScreen(New Point(e.X, e.Y))
            'X,Y座標の差分を計算
            Dim x As Integer = endPoint.X - startPoint.X
            ' Width and height go negative when dragging left or up, and the frame is drawn that
            ' way.
            Dim y As Integer = endPoint.Y - startPoint.Y
            '描画する矩形の情報を更新する
            Me.theRectangle = New Rectangle(startPoint.X, startPoint.Y, x, y)

            '移動後の位置に反転矩形を描く
            System.Windows.Forms.ControlPaint.DrawReversibleFrame( _
                theRectangle, _
                Me.BackColor, _
                System.Windows.Forms.FrameStyle.Dashed)
        End If

    End Sub


    'マウスボタンを離したとき
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp

        Try

            ' Cleared before the checks so that every early Return also ends the drag.
            isDrag = False

            '最後に描いた反転矩形を消して元に戻す
            System.Windows.Forms.ControlPaint.DrawReversibleFrame( _
                Me.theRectangle, _
                Me.BackColor, _
                System.Windows.Forms.FrameStyle.Dashed)

            '矩形に重なったコントロールを求める
            Dim i As Integer
            ' Any control on the form whose screen area meets the frame gets a BurlyWood
            ' background, even when the zoom is later rejected.
            For i = 0 To Me.Controls.Count - 1
                'コントロールのスクリーン上での座標を取得
                Dim controlRect As Rectangle = Me.Controls(i).RectangleToScreen(Me.Controls(i).ClientRectangle)
                'コントロールが矩形に含まれている時
                If (controlRect.IntersectsWith(theRectangle)) Then
                    '色を変える
                    Me.Controls(i).BackColor = Color.BurlyWood
                End If
            Next i

            'ドラッグの情報を削除する
            Me.theRectangle = New Rectangle(0, 0, 0, 0)

            ' Zero points mean no drag was recorded, so nothing is zoomed.
            If startPoint.X = 0 And startPoint.Y = 0 Then
                Return
            End If

            If endPoint.X = 0 And endPoint.Y = 0 Then
                Return
            End If

            ' Drags under 10 pixels in either direction are ignored.
            If Math.Abs(startPoint.X - endPoint.X) < 10 Or Math.Abs(startPoint.Y - endPoint.Y) < 10 Then
                Return
            End If


            '' ドラッグ終了


            Pos1 = Me.PictureBox1.PointToClient(startPoint)
            Pos2 = Me.PictureBox1.PointToClient(endPoint)

            '範囲指定されていない場合は抜ける
            If Math.Abs(Pos1.X - Pos2.X) < 10 Or Math.Abs(Pos1.Y - Pos2.Y) < 10 Then
                Return
            End If

            'すでに表示されている図面に対してであることに注意
            Pwidth = PictureBox1.Width
            Pheight = PictureBox1.Height

            ' Assigning the Double quotient to an Integer rounds it, so an odd width gives a
            ' center rounded to the nearest even number.
            Dim Pcent As Integer = Pwidth / 2   ' 座標変換のときに要る
            Dim Pmid As Integer = Pheight / 2  ' 座標変換のときに要る
            Dim xScale, yScale, New_Scale As Double
            xScale = Math.Abs(Pos2.X - Pos1.X) / Pwidth   ' xスケール
            yScale = Math.Abs(Pos2.Y - Pos1.Y) / Pheight   ' y

            ' The larger ratio is used so the whole box fits. Example: in an 800×600 picture, a
            ' 200×120 drag gives 0.25 and 0.2, so 0.25 is used and the scale grows fourfold.
            If (xScale > yScale) Then
                New_Scale = xScale
            Else
                New_Scale = yScale
            End If

            Dim wpos As Integer
            wpos = (Pos1.X + Pos2.X) / 2   ' 中心座標
            ' Converts the box center back to drawing units with the current origin and scale; y
            ' is reversed because screen y grows downward.
            Dim xpos = (wpos - xp) / Scal  ' 現在の座標系           mmの数値としての中心座標

            Dim ypos As Integer
            ypos = (Pos1.Y + Pos2.Y) / 2   ' 中心座標  上が-
            Dim yPos2 = (yp - ypos) / Scal  ' 現在の座標系           mmの数値としての中心座標


            ' The origin is then moved so that the box center lands at the picture center under
            ' the new scale. Example: if xp is 400 and Scal is 2, a center at 200 gives xpos -100;
            ' with Scal 8, xp becomes 400 + 800 = 1200, and 1200 - 100 × 8 = 400.
            Scal = Scal / New_Scale   ' ★★★　倍率の変更　★★★
            xp = Pcent - xpos * Scal   ' 中心座標
            yp = Pmid + yPos2 * Scal
            grp = PictureBox1.CreateGraphics()
            SlidePlot(0)
            grp.Dispose()

            ' Reset to zero so a later click without a drag fails the zero checks above.
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)

        Catch ex As System.Exception
            MsgBox(ex.Message)

        End Try


    End Sub

End Class
