''' <summary>
''' Draws a base plane, its optional grid, centre line and axes, and the records played back from
''' File10 into PictureBox1, and lets the user pick a projection and zoom into a dragged box. Every
''' redraw goes through SlidePlot, which draws through the shared grp field, so each caller first
''' points grp at a Graphics: click handlers create one and dispose it afterwards, while the Paint
''' handler borrows e.Graphics. View buttons load rotation pairs into ia and angL, call rot3dp, then
''' call SlidePlot(1) to refit the scale. Toggles and the zoom only change flags or Scal, xp and yp,
''' then call SlidePlot(0) so the current zoom is kept.
''' </summary>
Public Class FormGraphKijunMen
    ''' <summary>
    ''' Each flag mirrors the Checked state of its tool button: grid, centre line, axes, and the
    ''' 1014 records of File10, in that order. SlidePlot and ncplot20 read them on every redraw.
    ''' </summary>
    Private icl, ictr, ixyz, icir As Boolean
    ''' <summary>
    ''' Paired with angL by index and passed to rot3dp. Handlers fill entries from index 1 and write
    ''' 0 into the entry after the last pair; index 0 is never used.
    ''' </summary>
    Private ia(6) As Integer
    Private angL(6) As Double
    ''' <summary>
    ''' Passed to carln as its first argument: 2 from the XZ button, 3 from YZ, 1 from every other
    ''' view.
    ''' </summary>
    Private type As Integer
    ''' <summary>
    ''' Shared by grid, centre line and axes. SlidePlot sets its colour and width before each use,
    ''' so no layer depends on what the previous one left.
    ''' </summary>
    Private nxtPen As New Pen(Color.Silver, 1)
    Private myBrush As New SolidBrush(Color.Red)
    ''' <summary>
    ''' Used by Load and the zoom. SlidePlot declares locals with the same names, so its refit never
    ''' changes these fields.
    ''' </summary>
    Private Pwidth, Pheight As Integer
    Private isDrag As Boolean = False
    ''' <summary>
    ''' The last reversible frame put on screen, in screen coordinates, kept so the next MouseMove
    ''' or MouseUp can invert it back out.
    ''' </summary>
    Private theRectangle As New Rectangle(New Point(0, 0), New Size(0, 0))
    ''' <summary>
    ''' Screen coordinates. MouseUp treats (0,0) in either point as no drag and sets both back to
    ''' (0,0) after a zoom.
    ''' </summary>
    Private startPoint As Point
    Private endPoint As Point
    Private Pos1, Pos2 As Point

    Private Sub FormGraphKijunMen_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        icl = True
        ictr = True
        ixyz = True
        icir = True

        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True
        ToolBtnAxis.Checked = True
        ToolBtnCir.Checked = True

        ' Starts in the same projection as the XY button, with no rotation pairs, before the
        ' extents and scale are computed.
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)                          ' ３面図とする      矢頭副と左頭副交換 2011.08.24
        MaxMinArea(Area1)
        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height
        setscale(Pwidth, Pheight, 0.9)

        If English Then                                              ' 2011.08.31
            Me.Text = "Base Plane Draw ( grid interval 20mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Tool"
            ToolEnd.Text = "Close"
        End If
    End Sub

    Private Sub ToolDisplay_click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles ToolDisplay.Click
        ' Redraws without resetting, so a zoom made by dragging survives. The Graphics is created
        ' here and disposed once SlidePlot returns.
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' reset = 1 recomputes extents and scale before drawing; any other value keeps Scal, xp and
    ''' yp. Layers go plane, grid, centre line, axes, then File10, so the file's records are drawn
    ''' over the rest. An exception from any step is shown in a message box and the remaining layers
    ''' are skipped.
    ''' </summary>
    Private Sub SlidePlot(ByVal reset As Integer)
        Dim Ratiox, Ratioy, Ratio As Double
        Dim Pwidth, Pheight, Gscl, Pcx, Pcy, Xofm As Integer
        Dim Yofm As Double
        Dim carpch As Double
        Try
            grp.Clear(Color.Black)

            If reset = 1 Then
                MaxMinArea(Area1)
                Pwidth = PictureBox1.Width
                Pheight = PictureBox1.Height
                setscale(Pwidth, Pheight, 0.9)
            End If
            ' カーライン  2011.08.24
            plotKijunMen()
            ' Grid pitch handed to carln; the English title reports a 20 mm grid interval.
            carpch = 20.0
            If icl Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                carln(type, carpch, nxtPen)
            End If
            If ictr Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                cenln(nxtPen)
            End If
            If ixyz Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                zahyokei(nxtPen)
            End If
            ncplot20()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub plotKijunMen()
        Dim lin1(4) As Line
        Dim zero(4) As Pnt3D

        myPen.Color = Color.Magenta
        myPen.Width = 2

        For i As Integer = 1 To 4
            lin1(i) = New Line
            zero(i) = New Pnt3D
        Next

        Imono.Get4Line(lin1)
        zero(1).Pt = lin1(1).SP
        zero(1).Z = 0
        zero(2).Pt = lin1(1).EP
        zero(2).Z = 0
        zero(3).Pt = lin1(3).SP
        zero(3).Z = 0
        zero(4).Pt = lin1(3).EP
        zero(4).Z = 0

        FilPolygn(Brushes.Pink, zero)

        ' The white pen set here is used for every edge and stroke below.
        myPen.color = Color.White
        GoLinL(lin1(1), 0, 0)
        GoLinL(lin1(2), 0, 0)
        GoLinL(lin1(3), 0, 0)
        GoLinL(lin1(4), 0, 0)
        ' Each corner gets a stroke that pairs the same point with 0 and then -100.
        GoLinP(lin1(1).SP, 0, lin1(1).SP, -100)
        GoLinP(lin1(1).EP, 0, lin1(1).EP, -100)
        GoLinP(lin1(3).SP, 0, lin1(3).SP, -100)
        GoLinP(lin1(3).EP, 0, lin1(3).EP, -100)

        ' The same four edges again, with Torisiro in both extra arguments instead of 0.
        GoLinL(lin1(1), Torisiro, Torisiro)
        GoLinL(lin1(2), Torisiro, Torisiro)
        GoLinL(lin1(3), Torisiro, Torisiro)
        GoLinL(lin1(4), Torisiro, Torisiro)
    End Sub

    ''' <summary>
    ''' Reads File10 in folder Curdr as pairs of lines: an integer code, then space-separated
    ''' numbers loaded into pts from index 1. Codes 1011 and 1012 go through movf2 into pf and draw
    ''' with myPen (cyan) or myPenD (yellow). 1013 goes to pltArr, 1014 goes to dspCir only while
    ''' icir is set, and -9988 goes to dspArc. Other codes are read and ignored. End of file or
    ''' -9999 stops playback.
    ''' </summary>
    Private Sub ncplot20()
        Dim codek As Integer
        Dim linekk As String
        Dim p, spt As Integer
        Dim avector As String
        ' pts is never cleared, so values from an earlier, longer record stay in the higher slots.
        ' A record with more than 10 values throws, and the exception reaches SlidePlot's message
        ' box.
        Dim pts(10), pf(3) As Double

        Ssr = New System.IO.StreamReader(Curdr + "\File10")
        'File10を再生する
        myPen.color = Color.Cyan
        myPen.width = 1
        myPenD.color = Color.Yellow
        myPenD.width = 1
        ' Finally closes the reader even when CInt or CDbl fails on a bad line.
        Try
        Do
            linekk = Ssr.ReadLine()
            If linekk Is Nothing Then
                Exit Do
            End If
            codek = CInt(linekk)
            If codek = -9999 Then Exit Do
            linekk = Ssr.ReadLine
            ' Splits on single spaces, so two spaces in a row give an empty item, which CDbl
            ' rejects.
            Dim arrayv() As String = linekk.Split(" "c)
            p = 0
            For Each avector In arrayv
                p = p + 1
                pts(p) = CDbl(avector)
            Next
            If codek = 1011 Or codek = 1012 Then
                movf2(3, pts, 4, pf, 1)
                If codek = 1011 Then
                    GoLine(pts, pf)
                Else
                    GoLineD(pts, pf)
                End If
            ElseIf codek = 1013 Then
                pltArr(pts)
            ElseIf codek = 1014 And icir = True Then
                dspCir(pts)
            ElseIf codek = -9988 Then
                dspArc(pts)
            End If
        Loop Until linekk Is Nothing
        Finally
            Ssr.Close()
        End Try
    End Sub

    Private Sub ToolXY_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolXY.Click
        ' XY view uses no rotation pairs, as in Load.
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)                          ' ３面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub
    Private Sub ToolXZ_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolXZ.Click
        ' Sets type 2 and one pair (3, -90). SlidePlot(1) refits the scale, so any zoom is
        ' dropped.
        type = 2
        ia(1) = 3
        angL(1) = -90
        ia(2) = 0
        rot3dp(ia, angL)                          ' ３面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics

        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub
    Private Sub ToolYZ_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolYZ.Click
        type = 3
        ia(1) = 1
        angL(1) = -90
        ia(2) = 3
        angL(2) = -90
        ' The terminating 0 is written each time because ia and angL keep entries from earlier
        ' views.
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics

        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub
    Private Sub ToolView1_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolView1.Click
        ' Oblique views set two pairs, index 1 then index 3. Only the two angles differ between
        ' these buttons, for example 30 and -60 here against 30 and -30 for View1a.
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub

    Private Sub ToolView1a_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub

    Private Sub ToolView2_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        ia(1) = 1
        angL(1) = -30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub

    Private Sub ToolView3_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub

    Private Sub ToolView3a_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub

    Private Sub ToolView4_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1
        angL(1) = 150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)                          ' ２面図とする      矢頭副と左頭副交換 2011.08.24
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)                             ' 同一変更点多数あり
        grp.Dispose()
    End Sub

    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles ToolBtnCarline.Click
        ' Reads Checked after the click has changed it, then redraws with 0 so the zoom is kept.
        If ToolBtnCarline.Checked = True Then
            icl = True
        Else
            icl = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click
        If ToolBtnCentLine.Checked = True Then
            ictr = True
        Else
            ictr = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles ToolBtnAxis.Click
        If ToolBtnAxis.Checked = True Then
            ixyz = True
        Else
            ixyz = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()

    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Borrows the event's Graphics, which belongs to the paint event and so is not disposed
        ' here.
        grp = e.Graphics
        SlidePlot(0)
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ToolEnd.Click
        Close()
    End Sub

    Private Sub ToolBtnCir_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles ToolBtnCir.Click
        If ToolBtnCir.Checked = True Then
            icir = True
        Else
            icir = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Only the left button starts the frame, but the start point is recorded for any button. A
        ' click with another button leaves start and end equal, and MouseUp then rejects it by the
        ' 10-pixel check.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isDrag = True
        End If
        Dim ctrl As Control = CType(sender, Control)
        startPoint = ctrl.PointToScreen(New Point(e.X, e.Y))
        endPoint = startPoint
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If isDrag Then
            ' Drawing a reversible frame twice restores the screen, so the old frame is inverted
            ' first to erase it before the new one is drawn. Dragging up or left gives a negative
            ' width or height.
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
            endPoint = CType(sender, Control).PointToScreen(New Point(e.X, e.Y))
            Dim w As Integer = endPoint.X - startPoint.X
            Dim h As Integer = endPoint.Y - startPoint.Y
            theRectangle = New Rectangle(startPoint.X, startPoint.Y, w, h)
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
        End If
    End Sub
    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Dim i As Integer
        Dim pp As Rectangle
        Dim Ratiox, Ratioy, Ratio As Double
        Dim Pcx, Pcy, Pcpx, Pcpy As Integer
        Dim Pxp, xdf, ydn As Double
        Dim Pypc, ydf As Integer
        Dim Pout As String

        Try
            isDrag = False
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)

            ' Any form control whose screen rectangle meets the dragged frame gets a BurlyWood
            ' background.
            For i = 0 To Me.Controls.Count - 1
                pp = Me.Controls(i).RectangleToScreen(Me.Controls(i).ClientRectangle)
                If pp.IntersectsWith(theRectangle) Then
                    Me.Controls(i).BackColor = Color.BurlyWood
                End If
            Next

            ' Emptied so the first erase call of the next drag does not invert this frame again.
            theRectangle = New Rectangle(0, 0, 0, 0)

            If startPoint.X = 0 And startPoint.Y = 0 Then
                Exit Sub
            End If
            If endPoint.X = 0 And endPoint.Y = 0 Then
                Exit Sub
            End If
            ' A drag under 10 pixels in either direction counts as a click and does not zoom.
            If Math.Abs(startPoint.X - endPoint.X) < 10 Or Math.Abs(startPoint.Y - endPoint.Y) < 10 Then
                Exit Sub
            End If

            Pos1 = PictureBox1.PointToClient(startPoint)
            Pos2 = PictureBox1.PointToClient(endPoint)

            If Math.Abs(Pos1.X - Pos2.X) < 10 Or Math.Abs(Pos1.Y - Pos2.Y) < 10 Then
                Exit Sub
            End If

            '拡大・移動
            Pwidth = PictureBox1.Width
            Pheight = PictureBox1.Height
            Pcpx = CInt(Pwidth / 2)
            Pcpy = CInt(Pheight / 2)
            ' The larger ratio is used so the whole box fits. Example: in a 400x300 PictureBox, a
            ' drag from (100,50) to (300,150) gives Ratiox 200/400 = 0.5 and Ratioy 100/300 ≈
            ' 0.33. Ratio is then 0.5, so Scal doubles.
            Ratiox = Math.Abs(CDbl(Pos2.X - Pos1.X)) / CDbl(Pwidth)
            Ratioy = Math.Abs(CDbl(Pos2.Y - Pos1.Y)) / CDbl(Pheight)
            If Ratiox > Ratioy Then
                Ratio = Ratiox
            Else
                Ratio = Ratioy
            End If
            ' xdf and ydn turn the box centre back into drawing units using the old Scal, xp and
            ' yp. After Scal changes, xp and yp are recomputed with the same formulas so those
            ' units fall on the PictureBox centre, which is (200,150) in the example.
            xdf = (CInt((Pos1.X + Pos2.X) / 2) - xp) / Scal
            ydf = CInt((Pos1.Y + Pos2.Y) / 2)
            ydn = (yp - ydf) / Scal
            Scal = Scal / Ratio
            xp = Pcpx - xdf * Scal
            yp = Pcpy + ydn * Scal
            grp = PictureBox1.CreateGraphics
            SlidePlot(0)
            grp.Dispose()

            ' Reset only after a zoom completes; the early exits leave the old points in place.
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
