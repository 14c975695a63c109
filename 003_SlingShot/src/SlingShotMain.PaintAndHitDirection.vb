' Draws a baseball field on the form and, on the first paint, places the labels, picture boxes and
' panels around the drawn bases. It also swaps runners on base and records where a hit went from
' clicks on the nine position labels. The Paint handler places controls only while LList.X +
' LList.Y is zero, and its last block sets LList, so later paints only redraw shapes. TR_Check,
' getTR and TempolaryRunner23 share Runner, Order_Posi, OrderLabel, ResponP and TRpitcher for the
' row chosen by InningTB; TempolaryRunner23 writes a runner picked by getTR and then calls
' TR_Check to reset the two TR buttons. A left click on a label goes to Put_HitDirection while
' hitDir is not negative and to OutCheck otherwise, and Put_HitDirection resets hitDir to -1.
' String comparisons here follow Option Compare Text.
Option Compare Text

Imports System.Environment
Imports System.Printing
Imports ExcelCreator.Xls.Creator

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region "For Drawing the Shapes in the Base Game"
    ''' <summary>
    ''' Every drawn shape is filled first and outlined second, so the outline stays on top.
    ''' </summary>
    Private Sub SlingShotMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Center is 10 px left of the form's horizontal middle and 135 px above its bottom edge,
        ' and every later coordinate is worked out from it.
        Dim Center As New Point(Me.Width \ 2 - 10, Me.Height - 135)
        Dim myPen As New Pen(Color.Black, 1)
        myPen.DashStyle = Drawing2D.DashStyle.Solid
        Dim PListT As New Point(Center.X + 10, Center.Y - 10)
        Dim PListB As New Point(Center.X - 10, Center.Y - 10)
        Dim PListTD As New Point(Center.X + 10, Center.Y - 20)
        Dim PListBD As New Point(Center.X - 10, Center.Y - 20)
        ' The plate outline has Center as its bottom tip, PListT and PListB 10 px up on either
        ' side, and the two D points 10 px higher. With Center (390, 465) the points are (390,
        ' 465), (400, 455), (400, 445), (380, 445) and (380, 455).
        Dim PListS() As Point = {Center, PListT, PListTD, PListBD, PListB}
        '捕手
        e.Graphics.FillPolygon(Brushes.White, PListS)
        e.Graphics.DrawPolygon(myPen, PListS)

        ' This placement block runs only while LList sums to zero; Label2 is centred horizontally
        ' and set 11 px below the plate tip.
        If LList.X + LList.Y = 0 Then
            Label2.Top = Center.Y + 11
            Label2.Left = Center.X - (Label2.Width \ 2)
            Label2.Top = Center.Y + 11
            Label2.Left = Center.X - (Label2.Width \ 2)
        End If
        ' The two rectangles are 22 x 57 and start 30 px above PListT.Y. Their outer edges are at
        ' Center.X ± 37.
        e.Graphics.DrawRectangle(myPen, PListT.X + 5, PListT.Y - 30, 22, 57)           'ベンチ　左
        e.Graphics.DrawRectangle(myPen, PListB.X - 27, PListT.Y - 30, 22, 57)         'ベンチ　右 
        ' The vertical lines start at the rectangles' lower outer corners, Center.Y + 17 at
        ' Center.X ± 37, and drop 60 px; the third line joins their lower ends.
        e.Graphics.DrawLine(myPen, PListB.X - 27, PListT.Y - 30 + 57, PListB.X - 27, PListT.Y - 30 + 57 + 60)
        e.Graphics.DrawLine(myPen, PListT.X + 27, PListT.Y - 30 + 57, PListT.X + 27, PListT.Y - 30 + 57 + 60)
        e.Graphics.DrawLine(myPen, PListB.X - 27, PListT.Y - 30 + 57 + 60, PListT.X + 27, PListT.Y - 30 + 57 + 60)

        Dim BBSize, BPSClaength As Integer
        If LList.X + LList.Y = 0 Then
            ' Both batter images sit a quarter of PictureBox00's height above PListTD.Y. BPoint1
            ' ends 5 px left of the plate's left corner and BPoint2 starts 5 px right of its right
            ' corner; posBatt repeats the pair, so indexes n and n + 2 give the same spot.
            Dim BPoint1 As Point = New Point(PListB.X - 5 - PictureBox00.Width, PListTD.Y - PictureBox00.Height \ 4)
            Dim BPoint2 As Point = New Point(PListT.X + 5, PListTD.Y - PictureBox00.Height \ 4)
            posBatt = {BPoint1, BPoint2, BPoint1, BPoint2}

            PictureBox00.Location = BPoint1
            PictureBox10.Location = BPoint1
        End If

        ' A 24 x 3 slab is centred 150 px above Center, with an 80 px circle whose centre is at
        ' Center.Y - 147.
        e.Graphics.FillRectangle(Brushes.White, Center.X - 12, Center.Y - 150, 24, 3)
        e.Graphics.DrawRectangle(myPen, Center.X - 12, Center.Y - 150, 24, 3)
        e.Graphics.DrawEllipse(myPen, Center.X - 40, Center.Y - 147 - 40, 80, 80)
        If LList.X + LList.Y = 0 Then
            ' Label1 is centred on the slab, and TableLayoutPanel4 is centred above Label1 with a
            ' 3 px gap.
            Label1.Top = Center.Y - 150 - (Label1.Height - 15) \ 2 + 2
            Label1.Left = Center.X - (Label1.Width \ 2)
            TableLayoutPanel4.Top = Label1.Top - TableLayoutPanel4.Height - 3
            TableLayoutPanel4.Left = Center.X - (TableLayoutPanel4.Width \ 2)
        End If
        ' The start Y subtracts the same offset as X, so both foul lines run at 45 degrees. With
        ' PListB.X = Center.X - 10 the left line goes from Center + (-37, -37) to Center + (-275,
        ' -275), and the right line mirrors it from Center + (37, -37).
        e.Graphics.DrawLine(myPen, PListB.X - 27, Center.Y - (Center.X - (PListB.X - 27)), Center.X - 275, Center.Y - 275)         'ベンチ　左   
        e.Graphics.DrawLine(myPen, PListT.X + 27, Center.Y - (Center.X - (PListB.X - 27)), Center.X + 275, Center.Y - 275)           'ベンチ　右 

        '1塁一二 
        BBSize = 12
        ' First base is a square turned 45 degrees, with corners 12 px apart on each axis. PListT
        ' = Center + (136, -136) lies on the right foul line, followed by PListB Center + (124,
        ' -124), PListTD Center + (112, -136) and PListBD Center + (124, -148).
        BPSClaength = 136
        PListT = New Point(Center.X + BPSClaength, Center.Y - BPSClaength)
        PListB = New Point(PListT.X - BBSize, PListT.Y + BBSize)
        PListTD = New Point(PListB.X - BBSize, PListB.Y - BBSize)
        PListBD = New Point(PListTD.X + BBSize, PListTD.Y - BBSize)
        PListS = {PListT, PListB, PListTD, PListBD}
        e.Graphics.FillPolygon(Brushes.White, PListS)
        e.Graphics.DrawPolygon(myPen, PListS)
        If LList.X + LList.Y = 0 Then
            ' PictureBox01 ends at the base's right corner, with its bottom at the average height
            ' of PListT and PListB, and PictureBox11 shares that spot. Label3's left edge uses 0.8
            ' of its width, rounded by CInt.
            PictureBox01.Top = (PListT.Y + PListB.Y) \ 2 - PictureBox01.Height
            PictureBox01.Left = PListT.X - PictureBox01.Width
            PictureBox11.Location = PictureBox01.Location
            Label3.Top = Center.Y - BPSClaength
            Label3.Left = CInt(Center.X + (BPSClaength - (Label3.Width * 0.8)) - BBSize * 3 - 13)

            ' Label4 sits 128 px above first base (half the base distance plus five base sizes).
            ' Label6 mirrors Label4's left edge about Center.X and ends at that mirrored point.
            Label4.Top = PListT.Y - BPSClaength \ 2 - BBSize * 5
            Label4.Left = PListT.X - BPSClaength \ 2
            Label6.Top = Label4.Top
            Label6.Left = Center.X - (Label4.Left - Center.X) - Label6.Width
            TableLayoutPanel1.Top = PictureBox01.Top - TableLayoutPanel1.Height
            TableLayoutPanel1.Left = PListBD.X

        End If

        ' The orange square keeps the PListT–PListB edge, which lies on the foul line, and adds
        ' Center + (136, -112) and Center + (148, -124), so it sits just outside the line beside
        ' the white square.
        PListTD = New Point(PListB.X + BBSize, PListB.Y + BBSize)
        PListBD = New Point(PListTD.X + BBSize, PListTD.Y - BBSize)
        PListS = {PListT, PListB, PListTD, PListBD}
        e.Graphics.FillPolygon(Brushes.Orange, PListS)
        e.Graphics.DrawPolygon(myPen, PListS)

        ' This line runs parallel to the right foul line, 17 px outside it. It goes from the
        ' halfway point Center + (68, -68) to Center + (85, -51), then to Center + (153, -119).
        PListB = New Point(Center.X + BPSClaength \ 2, Center.Y - BPSClaength \ 2)
        PListTD = New Point(PListB.X + BBSize + 5, PListB.Y + BBSize + 5)
        PListBD = New Point(PListT.X + BBSize + 5, PListT.Y + BBSize + 5)
        e.Graphics.DrawLine(myPen, PListB, PListTD)
        e.Graphics.DrawLine(myPen, PListTD, PListBD)

        ' These marks sit beyond first base: a 12 px diagonal from Center + (160, -112), then a
        ' (-32, +32) segment, then a 12 px tick ending at Center + (140, -68).
        PListB = New Point(PListT.X + BBSize * 2, PListT.Y + BBSize * 2)
        PListTD = New Point(PListB.X + BBSize, PListB.Y + BBSize)
        e.Graphics.DrawLine(myPen, PListB, PListTD)
        PListTD = New Point(PListB.X - 32, PListB.Y + 32)
        e.Graphics.DrawLine(myPen, PListB, PListTD)
        PListB = New Point(PListTD.X + BBSize, PListTD.Y + BBSize)
        e.Graphics.DrawLine(myPen, PListTD, PListB)
        '2塁 #1塁一二 
        PListT = New Point(Center.X, Center.Y - BPSClaength * 2 - CInt(BBSize \ 2 * Math.Sqrt(2)))
        ' Second base lies on the vertical through Center. BBSize \ 2 is integer division done
        ' before the multiply, so the extra is CInt(6 * Sqrt(2)) = 8 and the top corner is at
        ' Center.Y - 280; the corners run top, left, bottom, right.
        PListB = New Point(PListT.X - BBSize, PListT.Y + BBSize)
        PListTD = New Point(PListB.X + BBSize, PListB.Y + BBSize)
        PListBD = New Point(PListTD.X + BBSize, PListTD.Y - BBSize)
        PListS = {PListT, PListB, PListTD, PListBD}
        e.Graphics.FillPolygon(Brushes.White, PListS)
        e.Graphics.DrawPolygon(myPen, PListS)
        If LList.X + LList.Y = 0 Then
            ' The second-base controls hang from the top corner: PictureBox02 ends there,
            ' TableLayoutPanel2 is centred above it, and Label8 sits 5 px above that panel.
            PictureBox02.Top = PListT.Y
            PictureBox02.Left = PListT.X - PictureBox02.Width
            PictureBox12.Location = PictureBox02.Location
            TableLayoutPanel2.Top = PListT.Y - TableLayoutPanel2.Height
            TableLayoutPanel2.Left = PListT.X - (TableLayoutPanel2.Width \ 2)
            Label8.Top = TableLayoutPanel2.Top - Label8.Height - 5
            Label8.Left = Center.X - (Label8.Width \ 2)
        End If
        '3塁 #1塁一二 
        PListT = New Point(Center.X - BPSClaength, Center.Y - BPSClaength)
        ' Third base mirrors first base about Center.X, starting from PListT = Center + (-136,
        ' -136) on the left foul line.
        PListB = New Point(PListT.X + BBSize, PListT.Y + BBSize)
        PListTD = New Point(PListB.X + BBSize, PListB.Y - BBSize)
        PListBD = New Point(PListTD.X - BBSize, PListTD.Y - BBSize)
        PListS = {PListT, PListB, PListTD, PListBD}
        e.Graphics.FillPolygon(Brushes.White, PListS)
        e.Graphics.DrawPolygon(myPen, PListS)
        If LList.X + LList.Y = 0 Then
            ' PictureBox03 starts halfway between PListT and PListB. Label5 mirrors Label3 about
            ' Center.X, shifted 5 px, and TableLayoutPanel3 ends at the base's top corner.
            PictureBox03.Top = PListTD.Y - PictureBox03.Height \ 3
            PictureBox03.Left = (PListT.X + PListB.X) \ 2
            PictureBox13.Location = PictureBox03.Location
            Label5.Top = Label3.Top
            Label5.Left = Center.X - (Label3.Left - Center.X) - Label5.Width + 5
            TableLayoutPanel3.Top = PListBD.Y - TableLayoutPanel3.Height
            TableLayoutPanel3.Left = PListBD.X - TableLayoutPanel3.Width
        End If
        ' These marks mirror the ones beyond first base, on the third-base side.
        PListB = New Point(PListT.X - BBSize * 2, PListT.Y + BBSize * 2)
        PListTD = New Point(PListB.X - BBSize, PListB.Y + BBSize)
        e.Graphics.DrawLine(myPen, PListB, PListTD)
        PListTD = New Point(PListB.X + 32, PListB.Y + 32)
        e.Graphics.DrawLine(myPen, PListB, PListTD)
        PListB = New Point(PListTD.X - BBSize, PListTD.Y + BBSize)
        e.Graphics.DrawLine(myPen, PListTD, PListB)
        ' Nothing after this point draws, so the pen is released here; the rest only moves
        ' controls and shows them.
        myPen.Dispose()

        If LList.X + LList.Y = 0 Then
            '／　ランナー
            Label9.Top = TableLayoutPanel1.Top - Label9.Height - 5
            ' Label9 and Label7 sit level above TableLayoutPanel1, each 24 px outside its base's
            ' outer corner.
            Label9.Left = Center.X + BPSClaength + BBSize * 2
            Label7.Top = Label9.Top
            Label7.Left = Center.X - BPSClaength - BBSize * 2 - Label7.Width

            '残塁　左上
            LList = New Point(12, 240)
            ' LList now holds TableLayoutPanel9's position, and its non-zero sum makes later
            ' paints skip every placement block.
            TableLayoutPanel9.Location = LList
            ' RList mirrors panel 9 about Center.X. With Center.X 400, left edge 12 and width 150,
            ' RList.X is 400 + (400 - 12 - 150) = 638, so panel 8's left edge is as far right of
            ' centre as panel 9's right edge is left of it.
            RList = New Point(Center.X + (Center.X - TableLayoutPanel9.Left - TableLayoutPanel9.Width), TableLayoutPanel9.Top)
            TableLayoutPanel8.Location = RList
            ' CheckBox0 and CheckBox1 sit 1 px off each side of Label1 and are centred vertically
            ' on the slab line at Center.Y - 150.
            CheckBox0.Top = Center.Y - 150 - (CheckBox0.Height + 3) \ 2
            CheckBox0.Left = Center.X + Label1.Width \ 2 + 1
            CheckBox1.Top = CheckBox0.Top
            CheckBox1.Left = Center.X - Label1.Width \ 2 - CheckBox1.Width - 1

            ' TableLayoutPanel10 is bottom-aligned with panel 9 and 5 px to its right.
            ' TableLayoutPanel11 takes the same top, 5 px left of panel 8.
            TableLayoutPanel10.Top = LList.Y + TableLayoutPanel9.Height - TableLayoutPanel10.Height
            TableLayoutPanel10.Left = LList.X + TableLayoutPanel9.Width + 5
            TableLayoutPanel11.Top = TableLayoutPanel10.Top
            TableLayoutPanel11.Left = RList.X - TableLayoutPanel11.Width - 5
            '得点
            Label117.Left = RList.X + 5
            ' Label117 goes 5 px inside panel 8 and 5 px below it, using panel 9's height because
            ' both panels share the same top.
            Label117.Top = RList.Y + TableLayoutPanel9.Height + 5

            TableLayoutPanel14.Top = LList.Y - TableLayoutPanel14.Height - 5
            TableLayoutPanel15.Top = LList.Y - TableLayoutPanel15.Height - 5
            TableLayoutPanel15.Left = LList.X + (TableLayoutPanel9.Width - TableLayoutPanel15.Width) \ 2
            ' Panel 14 is placed so that its width plus those of panels 17 and 18 ends at panel
            ' 8's right edge, while panel 15 is centred over panel 9.
            TableLayoutPanel14.Left = RList.X + (TableLayoutPanel8.Width - (TableLayoutPanel14.Width + TableLayoutPanel17.Width + TableLayoutPanel18.Width))
            '打撃成績ヘッダー
            TableLayoutPanel7.Top = TableLayoutPanel5.Top
            TableLayoutPanel13.Top = TableLayoutPanel5.Top
            '投手成績ヘッダー
            TableLayoutPanel6.Top = TableLayoutPanel5.Top
            ' The header panels follow TableLayoutPanel5's top; panel 12 is stacked 1 px under
            ' panel 6, and panel 16 is right-aligned under panel 7 with a 3 px inset.
            TableLayoutPanel12.Top = TableLayoutPanel6.Top + TableLayoutPanel6.Height + 1
            TableLayoutPanel12.Left = TableLayoutPanel6.Left - 1
            'ランナー成績ヘッダー
            TableLayoutPanel16.Top = TableLayoutPanel7.Top + TableLayoutPanel7.Height
            TableLayoutPanel16.Left = TableLayoutPanel7.Left + TableLayoutPanel7.Width - TableLayoutPanel16.Width - 3

            ' These panels are made visible only here, after they have been positioned.
            TableLayoutPanel6.Visible = True
            TableLayoutPanel8.Visible = True
            TableLayoutPanel9.Visible = True
            TableLayoutPanel10.Visible = True
            TableLayoutPanel4.Visible = True
            TableLayoutPanel11.Visible = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Runners are read from the highest slot down. When two runners qualify, the higher one goes
    ''' to TRButtonA1 and the lower one to TRButtonA2, which matches the search directions in
    ''' TempolaryRunner23.
    ''' </summary>
    Private Sub TR_Check()
        Dim IValue, TRTgt As Integer
        Dim RorderF, pchindex As Integer
        ' RArray has one row per button: column 0 holds the Order_Posi code that qualified the
        ' runner, and column 1 holds the tooltip text.
        Dim RArray(,) As String = {{"", ""}, {"", ""}}
        ' PosiArray is indexed by runner slot, so slots 1 to 3 pick 一塁, 二塁 and 三塁.
        Dim PosiArray() As String = {"", "一塁", "二塁", "三塁"}
        Dim TRButtons() As Button

        ' OutLabel is refreshed before its text is checked. Unless that text is exactly two
        ' characters, both buttons are disabled and the tooltips are left as they were.
        OutLabel.Refresh()

        If 2 <> OutLabel.Text.Length Then
            TRButtonA1.CtmEnabled = False
            TRButtonA2.CtmEnabled = False
            Exit Sub
        Else
            RorderF = 0
            pchindex = 0
            ' Slot 0 is skipped because getTR counts back from it. RorderF is a 1-based order
            ' number, so Order_Posi and UNCombo are read at RorderF - 1.
            For IValue = Runner.GetUpperBound(1) To Runner.GetLowerBound(1) + 1 Step -1
                If Integer.TryParse(Runner(InningTB, IValue).Text, RorderF) Then
                    If "2" = Order_Posi(InningTB, RorderF - 1) Then
                        RArray(pchindex, 0) = "2"
                        RArray(pchindex, 1) = "：" & PosiArray(IValue) & " ＃" & StrConv(UNCombo(InningTB, RorderF - 1).Text, VbStrConv.Wide, 0) & " ⇒ ＴＲ ＃"
                        pchindex += 1
                    End If
                    ' A runner whose entry is "1" qualifies only when DataVer has the R2023 bit
                    ' and the runner is not the number in TRpitcher's low four bits. With
                    ' TRpitcher &H35, runner 5 is skipped.
                    If "1" = Order_Posi(InningTB, RorderF - 1) AndAlso (DataVer And R2023) <> 0 Then
                        If (TRpitcher And 15) <> RorderF Then
                            RArray(pchindex, 0) = "1"
                            RArray(pchindex, 1) = "：" & PosiArray(IValue) & " ＃" & StrConv(UNCombo(InningTB, RorderF - 1).Text, VbStrConv.Wide, 0) & " ⇒ ＴＲ ＃"
                            pchindex += 1
                        End If
                    End If
                End If
            Next
        End If

        ' Every tooltip starts with a 左 line naming getTR(0). For a "2" runner under R2023,
        ' getTR(1) also skips "1" entries, and when its pick differs from getTR(0), a 右 line is
        ' added.
        TRButtons = {TRButtonA1, TRButtonA2}
        For IValue = 0 To pchindex - 1
            TRTgt = getTR(0)
            ' StrConv with VbStrConv.Wide turns the combo text into full-width characters,
            ' matching the rest of the tooltip.
            Dim ttmsg As String = "左" & RArray(IValue, 1) & StrConv(UNCombo(InningTB, TRTgt - 1).Text, VbStrConv.Wide, 0)
            ToolTip1.SetToolTip(TRButtons(IValue), ttmsg)
            If "2" = RArray(IValue, 0) AndAlso (DataVer And R2023) <> 0 Then
                Dim TRTgt2 As Integer = getTR(1)
                If TRTgt <> TRTgt2 Then
                    ToolTip1.SetToolTip(TRButtons(IValue), ttmsg & vbCrLf & "右" & RArray(IValue, 1) & StrConv(UNCombo(InningTB, TRTgt2 - 1).Text, VbStrConv.Wide, 0))
                End If
            End If
        Next

        ' The number of enabled buttons follows pchindex: none, TRButtonA1 only, or both.
        Select Case pchindex
            Case 0
                TRButtonA1.CtmEnabled = False
                TRButtonA2.CtmEnabled = False
            Case 1
                TRButtonA1.CtmEnabled = True
                TRButtonA2.CtmEnabled = False
            Case Else
                TRButtonA1.CtmEnabled = True
                TRButtonA2.CtmEnabled = True
        End Select
    End Sub
    ''' <summary>
    ''' getTR walks the batting order backwards from the number in Runner slot 0, wrapping from 1 to
    ''' 9. It returns the first number that is not on a base and whose entry is not "2", and also
    ''' not "1" when index is 1. An empty slot 0 gives 0, and non-numeric text makes Integer.Parse
    ''' throw.
    ''' </summary>
    Private Function getTR(ByVal index As Integer) As Integer
        Dim rtnTR As Integer
        If "" = Runner(InningTB, 0).Text Then
            rtnTR = 0
        Else
            rtnTR = Integer.Parse(Runner(InningTB, 0).Text)
            Dim IntC As Integer
            ' Any disqualifier leaves the inner loop early, so IntC stays in range and the Do
            ' tries the next lower number. Only a number that passes every slot pushes IntC past
            ' the bound and ends the loop. For example, if slot 0 holds 3 and runner 2 is on base,
            ' the result is 1; starting from 1, the next number tried is 9.
            Do
                rtnTR = rtnTR - 1
                rtnTR = If(rtnTR = 0, 9, rtnTR)
                For IntC = Runner.GetLowerBound(1) + 1 To Runner.GetUpperBound(1)
                    ' The two Order_Posi tests do not depend on IntC, so they decide on the first
                    ' slot; only the on-base test needs the full scan.
                    If Runner(InningTB, IntC).Text = rtnTR.ToString _
                        OrElse "2" = Order_Posi(InningTB, rtnTR - 1) _
                        OrElse (index = 1 AndAlso "1" = Order_Posi(InningTB, rtnTR - 1)) Then
                        Exit For
                    End If
                Next
            Loop While IntC <= Runner.GetUpperBound(1)
        End If
        Return rtnTR
    End Function
    ''' <summary>
    ''' This does nothing unless Runner slot 0 holds a number. Otherwise it replaces one qualifying
    ''' runner with getTR's pick, updates TRpitcher and ResponP, adds an undo entry and writes both
    ''' play-by-play lines.
    ''' </summary>
    Private Sub TempolaryRunner23(ByVal Mode As Integer, Index0 As Integer)
        Dim ValueP As Integer
        If Integer.TryParse(Runner(InningTB, 0).Text, ValueP) Then
            Dim EncodedTR As Integer
            ' When TRpitcher's bits from 16 up are non-zero, getTR is always called with 1, which
            ' also skips "1" entries; otherwise Index0 chooses.
            EncodedTR = If((0 < TRpitcher \ 16), 1, Index0)
            Dim valueStat, RunnerIndex As Integer
            Dim typeTR As Boolean = False
            OutLabel.Refresh()
            ' This is the same two-character OutLabel check as in TR_Check.
            If 2 <> OutLabel.Text.Length Then
                TRButtonA1.CtmEnabled = False
                TRButtonA2.CtmEnabled = False
                Exit Sub
            End If
            ' Mode 0 searches downward and finds TRButtonA1's runner; any other Mode searches
            ' upward and finds the lowest qualifier. A "2" runner ends the search as it is, while
            ' a "1" runner also sets typeTR.
            If 0 = Mode Then
                For RunnerIndex = Runner.GetUpperBound(1) To Runner.GetLowerBound(1) + 1 Step -1
                    If Integer.TryParse(Runner(InningTB, RunnerIndex).Text, valueStat) Then
                        If "2" = Order_Posi(InningTB, valueStat - 1) Then Exit For
                        If (TRpitcher And 15) <> valueStat AndAlso (DataVer And R2023) <> 0 AndAlso "1" = Order_Posi(InningTB, valueStat - 1) Then
                            typeTR = True : Exit For
                        End If
                    End If
                Next
                ' When the downward loop finds nobody, it ends with RunnerIndex one below the
                ' first runner slot.
                If Runner.GetLowerBound(1) + 1 > RunnerIndex Then
                    TRButtonA1.CtmEnabled = False
                    TRButtonA2.CtmEnabled = False
                    Exit Sub
                End If
            Else
                For RunnerIndex = Runner.GetLowerBound(1) + 1 To Runner.GetUpperBound(1)
                    If Integer.TryParse(Runner(InningTB, RunnerIndex).Text, valueStat) Then
                        If "2" = Order_Posi(InningTB, valueStat - 1) Then Exit For
                        If (TRpitcher And 15) <> valueStat AndAlso (DataVer And R2023) <> 0 AndAlso "1" = Order_Posi(InningTB, valueStat - 1) Then
                            typeTR = True : Exit For
                        End If
                    End If
                Next
            End If
            ' When the upward loop finds nobody, it ends one past the last slot. After a downward
            ' search RunnerIndex is always in range, so this check matters only for the other
            ' Mode.
            If Runner.GetUpperBound(1) < RunnerIndex Then
                TRButtonA1.CtmEnabled = False
                TRButtonA2.CtmEnabled = False
                Exit Sub
            End If
            Dim savvl, TRpitchered As Integer
            ' The undo value packs Get_BPLocation from bit 10 up, Index0 at bit 3 and Mode in the
            ' low bits. For example, location 2, Mode 1 and Index0 1 give 2048 Or 8 Or 1 = 2057.
            savvl = Get_BPLocation() * 1024
            savvl = savvl Or Mode Or (Index0 * 8)

            TRpitchered = getTR(EncodedTR)

            ' The loop stopped on the replaced runner, so valueStat still holds that runner's
            ' order number, and the newcomer takes the same base slot.
            Runner(InningTB, RunnerIndex).Text = TRpitchered.ToString

            ' OrderLabel is indexed by order number directly, unlike Order_Posi and UNCombo: the
            ' newcomer gets RLabel's colour and the replaced runner goes back to the control
            ' colour.
            OrderLabel(InningTB, TRpitchered).BackColor = RLabel.BackColor
            OrderLabel(InningTB, valueStat).BackColor = SystemColors.Control
            ' TRpitcher holds one order number in its low four bits and another from bit 4 up.
            ' Replacing a "1" runner puts the newcomer in the high part, for example TRpitcher 5
            ' with newcomer 7 gives &H75; a newcomer whose own entry is "1" goes in the low
            ' nibble.
            If typeTR Then
                TRpitcher = (TRpitcher And &HF) Or (TRpitchered * &H10)
            End If
            If "1" = Order_Posi(InningTB, TRpitchered - 1) Then
                TRpitcher = (TRpitcher And &HF0) Or TRpitchered
            End If
            ' TR_Check has to run after the runner and TRpitcher updates, because it reads both.
            TR_Check()

            ' ResponP is keyed by order number: the newcomer takes the replaced runner's entry,
            ' and the old entry is set to -1.
            ResponP(TRpitchered) = ResponP(valueStat)
            ResponP(valueStat) = -1

            Dim aryVal() As String = {"", "一塁走者", "二塁走者", "三塁走者"}
            ' PlayIndex is advanced first, so the undo entry (type 24) and both play-by-play lines
            ' share the new index.
            PlayIndex += 1
            XUndone(0, PlayIndex, "テンポラリーランナー", 24, savvl, {}, True)

            Dim RtnV As String

            ' aryVal is indexed by RunnerIndex. PName column 0 gives the name for the first line
            ' and column 4 the name for the English line, both at the newcomer's UNCombo
            ' selection.
            RtnV = aryVal(RunnerIndex) & " テンポラリーランナー " & PName(InningTB)(UNCombo(InningTB, TRpitchered - 1).SelectedIndex, 0)
            Create_PlayByPlay(True, 1, PlayIndex, 1, RtnV)

            RtnV = PName(InningTB)(UNCombo(InningTB, TRpitchered - 1).SelectedIndex, 4) & " temporary run for R" & RunnerIndex.ToString
            Create_PlayByPlay(False, 1, PlayIndex, 1, RtnV)
        End If
    End Sub
    ''' <summary>
    ''' A click on any of the nine position labels calls Exit_OrderMode.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click, Label2.Click, Label3.Click, Label4.Click, Label5.Click, Label6.Click, Label7.Click, Label8.Click, Label9.Click
        Exit_OrderMode()
    End Sub
    ''' <summary>
    ''' This puts the form's cursor back on all nine labels, replacing the direction cursors set in
    ''' Label1_MouseMove, and clears CurFlag.
    ''' </summary>
    Private Sub CursorChang()
        Label2.Cursor = Cursor
        Label3.Cursor = Cursor
        Label4.Cursor = Cursor
        Label5.Cursor = Cursor
        Label6.Cursor = Cursor
        Label7.Cursor = Cursor
        Label8.Cursor = Cursor
        Label9.Cursor = Cursor
        Label1.Cursor = Cursor
        CurFlag = 0
    End Sub
    ''' <summary>
    ''' When Label1's text colour changes, Label2 to Label9 are set to the same colour.
    ''' </summary>
    Private Sub Label1_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.ForeColorChanged
        Label2.ForeColor = Label1.ForeColor
        Label3.ForeColor = Label1.ForeColor
        Label4.ForeColor = Label1.ForeColor
        Label5.ForeColor = Label1.ForeColor
        Label6.ForeColor = Label1.ForeColor
        Label7.ForeColor = Label1.ForeColor
        Label8.ForeColor = Label1.ForeColor
        Label9.ForeColor = Label1.ForeColor
    End Sub
    ''' <summary>
    ''' Returns a zone code: 1 for the centre, 2 below, 3 above, 4 right, 5 left. Whichever offset
    ''' from the label centre is larger decides between the vertical and horizontal zones. The label
    ''' text must be an integer.
    ''' </summary>
    Private Function Get_HitDirection(ByVal SeatLabel As Label) As Integer
        Dim pCode As Integer = Integer.Parse(SeatLabel.Text)
        Dim Pt As Point = SeatLabel.PointToClient(Cursor.Position)
        Dim cx As Integer = Pt.X - (SeatLabel.Width \ 2)
        Dim cy As Integer = Pt.Y - (SeatLabel.Height \ 2)
        ' Label 2 always gives 2. Labels 1 and 3 to 6 have a centre zone reaching one eighth of
        ' the width and height each way, and labels 7 to 9 have none. For an 80 x 40 label with
        ' the cursor at (70, 25), cx is 30 and cy is 5, so the result is 4.
        Select Case pCode
            Case 2
                Return 2
            Case 1, 3, 4, 5, 6
                If (Math.Abs(cx) <= (SeatLabel.Width \ 8)) And (Math.Abs(cy) <= (SeatLabel.Height \ 8)) Then
                    Return 1
                End If
        End Select
        ' A tie counts as vertical; at the exact centre cy is 0, its sign is 0, and the result is
        ' 3.
        If (Math.Abs(cx) <= Math.Abs(cy)) Then
            Return If((Math.Sign(cy) = 1), 2, 3)
        Else
            Return If((Math.Sign(cx) = 1), 4, 5)
        End If
    End Function
    ''' <summary>
    ''' Uses label code pCode (1 to 9) and zone hPosition (1 to 5) to build Japanese and English hit
    ''' text, fills PbPArray, records undo data from the packed hitDir, and then clears hitDir.
    ''' </summary>
    Private Sub Put_HitDirection(ByVal pCode As Integer, ByVal hPosition As Integer)
        ' The first index picks Japanese (0) or English (1), the second is pCode - 1, and the
        ' third is either the stem (0) or the ending for zone 1 to 5; a description is the stem
        ' followed by the ending.
        Dim Shortened(1, 8, 5) As String
        '投        捕        一塁     二塁      三 塁   遊 撃     左 翼     中 堅     右 翼
        Shortened(0, 0, 0) = "投手" : Shortened(0, 0, 1) = "強襲" : Shortened(0, 0, 2) = "前" : Shortened(0, 0, 3) = "越え" : Shortened(0, 0, 4) = "右" : Shortened(0, 0, 5) = "左"
        Shortened(0, 1, 0) = "捕手" : Shortened(0, 1, 1) = "前" : Shortened(0, 1, 2) = "前" : Shortened(0, 1, 3) = "前" : Shortened(0, 1, 4) = "前" : Shortened(0, 1, 5) = "前"
        Shortened(0, 2, 0) = "一" : Shortened(0, 2, 1) = "塁強襲" : Shortened(0, 2, 2) = "塁前" : Shortened(0, 2, 3) = "塁越え" : Shortened(0, 2, 4) = "塁線" : Shortened(0, 2, 5) = "二塁間"
        Shortened(0, 3, 0) = "二" : Shortened(0, 3, 1) = "塁強襲" : Shortened(0, 3, 2) = "塁前" : Shortened(0, 3, 3) = "塁越え" : Shortened(0, 3, 4) = "二塁間" : Shortened(0, 3, 5) = "遊間"
        Shortened(0, 4, 0) = "三" : Shortened(0, 4, 1) = "塁強襲" : Shortened(0, 4, 2) = "塁前" : Shortened(0, 4, 3) = "塁越え" : Shortened(0, 4, 4) = "遊間" : Shortened(0, 4, 5) = "塁線"
        Shortened(0, 5, 0) = "遊撃" : Shortened(0, 5, 1) = "強襲" : Shortened(0, 5, 2) = "前" : Shortened(0, 5, 3) = "越え" : Shortened(0, 5, 4) = "遊間" : Shortened(0, 5, 5) = "遊間"
        Shortened(0, 6, 0) = "左" : Shortened(0, 6, 1) = "翼" : Shortened(0, 6, 2) = "翼前" : Shortened(0, 6, 3) = "翼越え" : Shortened(0, 6, 4) = "中間" : Shortened(0, 6, 5) = "翼線"
        Shortened(0, 7, 0) = "中" : Shortened(0, 7, 1) = "堅" : Shortened(0, 7, 2) = "堅前" : Shortened(0, 7, 3) = "堅越え" : Shortened(0, 7, 4) = "中間" : Shortened(0, 7, 5) = "中間"
        Shortened(0, 8, 0) = "右" : Shortened(0, 8, 1) = "翼" : Shortened(0, 8, 2) = "翼前" : Shortened(0, 8, 3) = "翼越え" : Shortened(0, 8, 4) = "翼線" : Shortened(0, 8, 5) = "中間"

        Shortened(1, 0, 0) = "P" : Shortened(1, 0, 1) = "P" : Shortened(1, 0, 2) = "P" : Shortened(1, 0, 3) = "P" : Shortened(1, 0, 4) = "P" : Shortened(1, 0, 5) = "P"
        Shortened(1, 1, 0) = "C" : Shortened(1, 1, 1) = "C" : Shortened(1, 1, 2) = "C" : Shortened(1, 1, 3) = "C" : Shortened(1, 1, 4) = "C" : Shortened(1, 1, 5) = "C"
        Shortened(1, 2, 0) = "1B" : Shortened(1, 2, 1) = "1B" : Shortened(1, 2, 2) = "1B" : Shortened(1, 2, 3) = "1B" : Shortened(1, 2, 4) = " side" : Shortened(1, 2, 5) = "RF"
        Shortened(1, 3, 0) = "2B" : Shortened(1, 3, 1) = "2B" : Shortened(1, 3, 2) = "2B" : Shortened(1, 3, 3) = "2B" : Shortened(1, 3, 4) = "RF" : Shortened(1, 3, 5) = "CF"
        Shortened(1, 4, 0) = "3B" : Shortened(1, 4, 1) = "3B" : Shortened(1, 4, 2) = "3B" : Shortened(1, 4, 3) = "3B" : Shortened(1, 4, 4) = "LF" : Shortened(1, 4, 5) = " side"
        Shortened(1, 5, 0) = "SS" : Shortened(1, 5, 1) = "SS" : Shortened(1, 5, 2) = "SS" : Shortened(1, 5, 3) = "SS" : Shortened(1, 5, 4) = "CF" : Shortened(1, 5, 5) = "LF"
        Shortened(1, 6, 0) = "left" : Shortened(1, 6, 1) = "LF" : Shortened(1, 6, 2) = "LF" : Shortened(1, 6, 3) = "left" : Shortened(1, 6, 4) = " center" : Shortened(1, 6, 5) = " side"
        Shortened(1, 7, 0) = "center" : Shortened(1, 7, 1) = "CF" : Shortened(1, 7, 2) = "CF" : Shortened(1, 7, 3) = "center" : Shortened(1, 7, 4) = " center" : Shortened(1, 7, 5) = " center"
        Shortened(1, 8, 0) = "right" : Shortened(1, 8, 1) = "RF" : Shortened(1, 8, 2) = "RF" : Shortened(1, 8, 3) = "right" : Shortened(1, 8, 4) = " side" : Shortened(1, 8, 5) = " center"
        '投        捕        一塁     二塁      三 塁   遊 撃     左 翼     中 堅     右 翼
        Dim hitString As String = Shortened(0, pCode - 1, 0) & Shortened(0, pCode - 1, hPosition)

        ' The between-fielder zones take their stem from a neighbouring row. pCode 4, zone 4 joins
        ' 一 with 二塁間; pCode 6 puts 二 or 三 before 遊間; pCode 8 puts 右 or 左 before 中間.
        Select Case pCode
            Case 4 : If (4 = hPosition) Then hitString = Shortened(0, pCode - 2, 0) & Shortened(0, pCode - 1, hPosition)
            Case 6 : If (4 = hPosition) Then hitString = Shortened(0, pCode - 3, 0) & Shortened(0, pCode - 1, hPosition) _
               Else If (5 = hPosition) Then hitString = Shortened(0, pCode - 2, 0) & Shortened(0, pCode - 1, hPosition)
            Case 8 : If (4 = hPosition) Then hitString = Shortened(0, pCode, 0) & Shortened(0, pCode - 1, hPosition) _
               Else If (5 = hPosition) Then hitString = Shortened(0, pCode - 2, 0) & Shortened(0, pCode - 1, hPosition)
            Case Else
        End Select

        Dim bbString As String
        ' An English ending containing "side" becomes "through the" plus the stem plus the ending,
        ' so pCode 3, zone 4 gives "through the 1B side".
        bbString = Shortened(1, pCode - 1, hPosition)
        If (0 <= bbString.IndexOf("side")) Then
            bbString = "through the " & Shortened(1, pCode - 1, 0) & bbString
        End If
        ' These cases join stem and ending: pCode 7 gives "left center" and pCode 9 gives "right
        ' center". The next check takes pCode 8's stem from the right (zone 4) or left (zone 5)
        ' row.
        If (7 = pCode And 4 = hPosition) Or (9 = pCode And 5 = hPosition) Then  ' 中前　　　右前
            bbString = Shortened(1, pCode - 1, 0) & Shortened(1, pCode - 1, hPosition)
        End If
        If (8 = pCode And (4 = hPosition Or 5 = hPosition)) Then  '右中間　　        中前打
            bbString = Shortened(1, pCode - 1 + If((4 = hPosition), 1, -1), 0) & Shortened(1, pCode - 1, hPosition)
        End If

        ' The first element of each PbPArray line holds a * that the description replaces.
        PbPArray(0, 0) = PbPArray(0, 0).Replace("*", hitString)
        PbPArray(1, 0) = PbPArray(1, 0).Replace("*", bbString)

        Dim hkind, ActRecord, Code As Integer
        ' hitDir packs the pending hit: bits 0–1 give the kind, bits 8–15 move up to bit 10 of the
        ' undo value, and bits 16 up give the record. For example, &H20301 gives kind 1, record 2
        ' and Code 3072; adding pCode 5 and zone 2 makes 3072 Or 40 Or 2 = 3114.
        hkind = hitDir And &H3

        ActRecord = hitDir \ 65536
        Code = 1024 * ((hitDir And &HFFFF) \ 256)
        ' Setting hitDir to -1 ends direction mode, so the label mouse handlers go back to normal
        ' clicks.
        hitDir = -1

        Dim aryVal() As String = {"安打", "本塁打", "三塁打", "二塁打"}
        XUndone(0, ActRecord, aryVal(hkind), 14 + hkind, Code Or (pCode * 8) Or hPosition, {}, False)

        ' Each Japanese line is added on its own, while the English lines are joined with commas
        ' into one entry; after that PbPArray is emptied.
        For pbpIndex As Integer = PbPArray.GetLowerBound(1) To PbPArray.GetUpperBound(1)
            Create_PlayByPlay(True, 1, ActRecord, 1, PbPArray(0, pbpIndex))
        Next

        Dim arbuf As String = PbPArray(1, 0)
        For pbpIndex As Integer = PbPArray.GetLowerBound(1) + 1 To PbPArray.GetUpperBound(1)
            arbuf = arbuf & "," & PbPArray(1, pbpIndex)
        Next
        Create_PlayByPlay(False, 1, ActRecord, 1, arbuf)
        ReDim PbPArray(-1, -1)

        CursorChang()
        ' AIndex is the Batter number minus 1, and 0 becomes 9: Batter 1 gives 9, Batter 5 gives
        ' 4.
        Dim AIndex As Integer = Integer.Parse(Batter(InningTB).Text) - 1
        If (1 > AIndex) Then AIndex = 9
        Dim PowPosition As String = hitString
        ' The Japanese text is cut to its first three characters, the listed suffix characters are
        ' removed, and the result is cut to two. For example, 一二塁間 gives 一二, and 中堅越え gives 中越.
        If 3 < PowPosition.Length Then PowPosition = PowPosition.Substring(0, 3)

        PowPosition = PowPosition.Replace("塁", "").Replace("翼", "").Replace("堅", "").Replace("手", "").Replace("撃", "").Replace("間", "")
        If 2 < PowPosition.Length Then PowPosition = PowPosition.Substring(0, 2)
        PutRealPlay(PlayerIndex(InningTB, AIndex, 1), PowPosition, -1, False)
    End Sub
    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove, Label2.MouseMove, Label3.MouseMove, Label4.MouseMove, Label5.MouseMove, Label6.MouseMove, Label7.MouseMove, Label8.MouseMove, Label9.MouseMove
        ' While a game runs and a hit is pending, DirCursor shows the zone under the mouse.
        If Game AndAlso (0 <= hitDir) Then
            Dim ob As Label = CType(sender, Label)
            Dim nCode As Integer = Get_HitDirection(ob)
            ob.Cursor = DirCursor(nCode)
        End If
    End Sub
    ''' <summary>
    ''' With a hit pending, a left click only records its direction. Otherwise n is 1, or 2 with
    ''' Shift or ButtonCode 1, or 3 with Ctrl or ButtonCode 2, depending on ClickMode; the right
    ''' button gives 2 and the middle button 3.
    ''' </summary>
    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown, Label2.MouseDown, Label3.MouseDown, Label4.MouseDown, Label5.MouseDown, Label6.MouseDown, Label7.MouseDown, Label8.MouseDown, Label9.MouseDown
        If Not Game Then Exit Sub
        Dim ob As Label = CType(sender, Label)
        Dim xc As String = ob.Text
        Dim n As Integer = 1
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left
                If 0 <= hitDir Then
                    Put_HitDirection(Integer.Parse(xc), Get_HitDirection(ob))
                    Exit Sub
                Else
                    ' AndAlso binds tighter than OrElse, so this needs OutLabel visible and either
                    ' TableLayoutPanel4 enabled with INextA and BNextA both disabled, or any of
                    ' TableLayoutPanel1 to 3 visible.
                    If OutLabel.Visible AndAlso (TableLayoutPanel4.Enabled AndAlso Not (INextA.Enabled OrElse BNextA.Enabled) OrElse TableLayoutPanel1.Visible OrElse TableLayoutPanel2.Visible OrElse TableLayoutPanel3.Visible) Then
                        If (ClickMode = 1) AndAlso My.Computer.Keyboard.ShiftKeyDown OrElse (ClickMode = 2) AndAlso (ButtonCode = 1) Then
                            n = 2
                        ElseIf (ClickMode = 1) AndAlso My.Computer.Keyboard.CtrlKeyDown OrElse (ClickMode = 2) AndAlso (ButtonCode = 2) Then
                            n = 3
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            Case System.Windows.Forms.MouseButtons.Right
                If OutLabel.Visible AndAlso (TableLayoutPanel4.Enabled AndAlso Not (INextA.Enabled OrElse BNextA.Enabled) OrElse TableLayoutPanel1.Visible OrElse TableLayoutPanel2.Visible OrElse TableLayoutPanel3.Visible) Then
                    n = 2
                Else
                    Exit Sub
                End If
            Case System.Windows.Forms.MouseButtons.Middle
                ' The middle button counts only while INextA is disabled and GameStop's text
                ' equals 中断(&X).
                If (Not (INextA.Enabled)) And ("中断(&X)" = GameStop.Text) Then
                    n = 3
                Else
                    Exit Sub
                End If
            Case Else
                Exit Sub
        End Select

        ' RadioButton1 is checked before OutCheck runs, and the label's text is passed along as
        ' xc.
        RadioButton1.Checked = True
        OutCheck(n, xc, True)
    End Sub
End Class
