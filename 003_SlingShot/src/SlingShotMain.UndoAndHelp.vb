' Keeps lineup edits, batter and runner display, and the help viewer in step with the game state
' on this partial form. RestorePosition first snapshots each team's position texts and
' player-combo texts into OldPosition, then restores slots from that snapshot and PlayerIndex,
' while ComboBox00_TextChanged turns an edited combo red against the same snapshot. brSettingExe
' applies a new batter and runner set, moves each runner's ResponP entry and the PitchNum counts,
' and records the change through XUndone, which PUNDO_Exec also calls to step back. Option Compare
' Text makes every string "=" and "<>" here case-insensitive.
Option Compare Text
Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' A negative OrderNo takes a snapshot of the whole row for team Index, and 0 or more
        ''' restores that one slot, so a snapshot must exist before any restore reads
        ''' OldPosition(Index).
        ''' </summary>
        Private Sub RestorePosition(ByVal Index As Integer, ByVal OrderNo As Integer)
            If 0 > OrderNo Then
                ' Row 0 of the snapshot holds the ten position texts and row 1 holds the ten combo
                ' texts, both indexed by slot 0 to 9.
                OldPosition(Index) = New String(,) {{PositionT(Index, 0).Text, PositionT(Index, 1).Text _
                                                    , PositionT(Index, 2).Text, PositionT(Index, 3).Text _
                                                    , PositionT(Index, 4).Text, PositionT(Index, 5).Text _
                                                    , PositionT(Index, 6).Text, PositionT(Index, 7).Text _
                                                    , PositionT(Index, 8).Text, PositionT(Index, 9).Text} _
                                               , {UNCombo(Index, 0).Text, UNCombo(Index, 1).Text _
                                                    , UNCombo(Index, 2).Text, UNCombo(Index, 3).Text _
                                                    , UNCombo(Index, 4).Text, UNCombo(Index, 5).Text _
                                                    , UNCombo(Index, 6).Text, UNCombo(Index, 7).Text _
                                                    , UNCombo(Index, 8).Text, UNCombo(Index, 9).Text}}
                ' After a snapshot nothing differs from it, so any highlight from an earlier edit
                ' is cleared.
                For I As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
                    PositionT(Index, I).BackColor = System.Drawing.SystemColors.Control
                Next I
                For I As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1)
                    UNCombo(Index, I).BackColor = System.Drawing.SystemColors.Control
                Next I
            Else
                ' The text is rewritten only when it differs, which avoids a needless TextChanged
                ' on an unchanged box.
                If PositionT(Index, OrderNo).Text <> OldPosition(Index)(0, OrderNo) Then
                    PositionT(Index, OrderNo).Text = OldPosition(Index)(0, OrderNo)
                    PositionT(Index, OrderNo).BackColor = System.Drawing.SystemColors.Control
                End If
                If "OP" = OldPosition(Index)(0, OrderNo) Then
                    PositionT(Index, OrderNo).ForeColor = System.Drawing.Color.MediumBlue
                Else
                    PositionT(Index, OrderNo).ForeColor = System.Drawing.SystemColors.WindowText
                End If

                ' The saved selection comes from PlayerIndex rather than the snapshot text, read
                ' one place up (OrderNo + 1), so slot 0 reads entry 1.
                If UNCombo(Index, OrderNo).SelectedIndex <> PlayerIndex(Index, OrderNo + 1, 0) Then
                    UNCombo(Index, OrderNo).SelectedIndex = PlayerIndex(Index, OrderNo + 1, 0)
                    UNCombo(Index, OrderNo).BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        End Sub

        ''' <summary>
        ''' Restores all ten slots of team 1. It does nothing outside a game or while INextA is
        ''' enabled, and when H_RFlag is set it acts only if InningTB is 1.
        ''' </summary>
        Private Sub Label77_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Label77.Click
            If Game = False Or INextA.Enabled = True Then Exit Sub
            ' Label93_Click below is the same guard and loop for team 0 with InningTB 0.
            If (1 = InningTB Or Not H_RFlag) Then
                For Index As Integer = 0 To 9
                    RestorePosition(1, Index)
                Next Index
            End If
        End Sub

        Private Sub Label93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Label93.Click
            If Game = False Or INextA.Enabled = True Then Exit Sub
            If (0 = InningTB Or Not H_RFlag) Then
                For Index As Integer = 0 To 9
                    RestorePosition(0, Index)
                Next Index
            End If
        End Sub

        ''' <summary>
        ''' One handler serves all twenty player combos and works out the team and slot from the
        ''' number in the control's name.
        ''' </summary>
        Private Sub ComboBox00_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ComboBox00.TextChanged, ComboBox01.TextChanged, ComboBox02.TextChanged, ComboBox03.TextChanged _
            , ComboBox04.TextChanged, ComboBox05.TextChanged, ComboBox06.TextChanged, ComboBox07.TextChanged _
            , ComboBox08.TextChanged, ComboBox09.TextChanged, ComboBox10.TextChanged, ComboBox11.TextChanged _
            , ComboBox12.TextChanged, ComboBox13.TextChanged, ComboBox14.TextChanged, ComboBox15.TextChanged _
            , ComboBox16.TextChanged, ComboBox17.TextChanged, ComboBox18.TextChanged, ComboBox19.TextChanged
            Dim wrkValue As Integer
            Dim wrkIndex As Integer
            Dim wrkI As Integer
            Dim tData As ComboBox
            tData = sender
            wrkValue = Integer.Parse(tData.Name.Replace("ComboBox", ""))
            ' With twenty combos in UNCombo the divisor is 10, so ComboBox13 gives team 1 and slot
            ' 3, and ComboBox07 gives team 0 and slot 7.
            wrkIndex = wrkValue \ (UNCombo.Length \ 2)
            wrkValue = wrkValue Mod (UNCombo.Length \ 2)
            If Game Then
                ' Returning to the snapshot text clears the red mark and puts the selection back
                ' from PlayerIndex; any other text marks the combo red as changed from the
                ' snapshot.
                If tData.Text = OldPosition(wrkIndex)(1, wrkValue) Then
                    tData.BackColor = System.Drawing.SystemColors.Control
                    tData.SelectedIndex = PlayerIndex(wrkIndex, wrkValue + 1, 0)
                Else
                    tData.BackColor = System.Drawing.Color.Red
                End If
            End If
            ' Searches the items from last to first for one equal to the typed text, so with
            ' duplicate items the last one wins; an empty text skips the search and leaves -1.
            wrkI = -1
            If "" <> tData.Text Then
                wrkI = tData.Items.Count - 1
                While 0 <= wrkI
                    If tData.Text = tData.Items(wrkI).ToString Then
                        Exit While
                    Else
                        wrkI = wrkI - 1
                    End If
                End While
            End If
            ' The result is mirrored into the PlayerC combo for the same team and slot, with -1
            ' clearing its selection when nothing matched.
            If 0 > wrkI Then
                PlayerC(wrkIndex, wrkValue).SelectedIndex = -1
            Else
                PlayerC(wrkIndex, wrkValue).SelectedIndex = wrkI
            End If
        End Sub

        ''' <summary>
        ''' Undo fires on a middle click, on a left click with Ctrl held when ClickMode is 1, or on
        ''' any left click when ClickMode is 2 and ButtonCode is 2; every other click does nothing.
        ''' </summary>
        Public Sub PUNDO_Exec(ByVal xButton As MouseButtons, ByVal ctlKey As Boolean)
            Dim brSet(-1) As String
            If xButton = Windows.Forms.MouseButtons.Middle Or _
               (xButton = Windows.Forms.MouseButtons.Left And ((1 = ClickMode And ctlKey = True) Or _
                                                               (2 = ClickMode And 2 = ButtonCode))) Then
                ' Asks XUndone with code 8 for the play before PlayIndex, passing an empty list
                ' where brSettingExe passes its runner list.
                XUndone(8, PlayIndex - 1, "", 0, 0, brSet, True)
                ' Dropping the data sources and refreshing empties both lists on SubForm.
                SubForm.ComboBox1.DataSource = Nothing
                SubForm.ComboBox2.DataSource = Nothing
                SubForm.ComboBox1.Refresh()
                SubForm.ComboBox2.Refresh()
                RadioButton1.Checked = True
                Exit Sub
            End If
        End Sub

        ''' <summary>
        ''' The SubForm panels follow this panel only while MnuRecordDisp is checked, and then only
        ''' during a game; the batter and runner menu item always follows it.
        ''' </summary>
        Private Sub TableLayoutPanel5_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TableLayoutPanel5.EnabledChanged
            If MnuRecordDisp.Checked Then
                SubForm.TableLayoutPanel1.Enabled = (Game = True) And TableLayoutPanel5.Enabled
                SubForm.GroupBox1.Enabled = (Game = True) And TableLayoutPanel5.Enabled
            End If
            MnuBRSetting.Enabled = TableLayoutPanel5.Enabled
        End Sub

        Private Sub Batter0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Batter0.Click, Batter1.Click
            If Game Then
                Exit_OrderMode()
            End If
        End Sub

        ''' <summary>
        ''' A double click moves the batter picture to the other box of its pair; a picture at none
        ''' of the posBatt locations is left alone.
        ''' </summary>
        Private Sub Batter0_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Batter0.DoubleClick, Batter1.DoubleClick
            Dim wrkIndex As Integer

            If Game = False Then Exit Sub
            wrkIndex = Integer.Parse(DirectCast(sender, System.Windows.Forms.Label).Name.Replace("Batter", ""))
            For I As Integer = posBatt.GetLowerBound(0) To posBatt.GetUpperBound(0)
                If posBatt(I) = PictBatter(wrkIndex).Location Then
                    ' I Xor 1 swaps positions in pairs, 0 with 1 and 2 with 3.
                    BoxChange(wrkIndex, I Xor 1)
                    Exit For
                End If
            Next
        End Sub
        ''' <summary>
        ''' intR_L picks the box: its low two bits choose a posBatt location, and an odd value
        ''' mirrors the image.
        ''' </summary>
        Private Sub BoxChange(ByVal intT_B As Integer, ByVal intR_L As Integer)
            ' The bitmap is read from a resource stored alongside the form's type, with the team
            ' number as prefix, so team 1 reads "1BatterR.png".
            Dim wrkImage As New System.Drawing.Bitmap(Me.GetType, intT_B.ToString & "BatterR.png")

            PictBatter(intT_B).Location = posBatt(intR_L And 3)
            ' Example: 3 And 3 gives location 3, and 3 And 1 is 1, so the image is flipped; 2
            ' gives location 2 unflipped.
            If 1 = (intR_L And 1) Then wrkImage.RotateFlip(RotateFlipType.RotateNoneFlipX)
            wrkImage.MakeTransparent()
            PictBatter(intT_B).Image = wrkImage
        End Sub

        ''' <summary>
        ''' The batter label holds a 1-based order number, and this finds the player in that slot
        ''' and places the picture for that player's box.
        ''' </summary>
        Private Sub Batter0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Batter0.TextChanged, Batter1.TextChanged
            Dim wrkIndex As Integer
            Dim wrkValue As Integer

            wrkIndex = Integer.Parse(DirectCast(sender, System.Windows.Forms.Label).Name.Replace("Batter", ""))
            If Game = False Then Exit Sub
            ' Text that isn't a number, and a slot with no player selected, leave the picture
            ' where it is.
            If Integer.TryParse(Batter(wrkIndex).Text, wrkValue) = False Then Exit Sub
            wrkValue -= 1
            wrkValue = UNCombo(wrkIndex, wrkValue).SelectedIndex
            If wrkValue < 0 Then Exit Sub
            ' Column 1 of the player's Batting row is used when it is nonzero, else column 0.
            ' Example: order "3" gives slot 2; if its combo selects player 5 and Batting(team)(5,
            ' 1) is 0, the box is Batting(team)(5, 0).
            BoxChange(wrkIndex, Batting(wrkIndex)(wrkValue, If(Batting(wrkIndex)(wrkValue, 1) = 0, 0, 1)))
        End Sub

        ''' <summary>
        ''' Shows the runner picture for one team and base, and the base panel when either team has
        ''' a runner there; only a change to a panel's visibility runs WPcheck1 and setFcMode.
        ''' </summary>
        Private Sub Runner01_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim WorkLabel(2) As System.Windows.Forms.TableLayoutPanel
            Dim Wi As Integer
            Dim I1 As Integer
            Dim I2 As Integer
            Dim wrkV As Boolean

            Wi = CInt(Replace(DirectCast(sender, System.Windows.Forms.Label).Name, "Runner", ""))
            WorkLabel(0) = TableLayoutPanel1
            WorkLabel(1) = TableLayoutPanel2
            WorkLabel(2) = TableLayoutPanel3
            ' Example: Runner12 gives team 1 and base 2. The base digit must be 1 to 3, because it
            ' selects panel I2 - 1.
            I1 = Wi \ 10
            I2 = Wi Mod 10
            wrkV = ("" <> Runner(I1, I2).Text)
            PictRunner(I1, I2).Visible = wrkV
            wrkV = wrkV Or PictRunner(I1 Xor 1, I2).Visible
            If WorkLabel(I2 - 1).Visible = wrkV Then Exit Sub
            WorkLabel(I2 - 1).Visible = wrkV
            WPcheck1()
            setFcMode()
        End Sub

        Private Sub MenuBatterRunner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuBatterRunner.Click
            ' This only turns the menu item off, never on: it stays enabled only if it already
            ' was, a game is running and TableLayoutPanel5 is enabled.
            MnuBRSetting.Enabled = (Game = True) And TableLayoutPanel5.Enabled And MnuBRSetting.Enabled
        End Sub
        ''' <summary>
        ''' aRunner(0) is the new batter's order number and aRunner(1 to 3) the runners on first,
        ''' second and third, empty for a free base. The array's elements are changed in place, so
        ''' the caller sees the blanking done below.
        ''' </summary>
        Private Sub brSettingExe(ByRef aRunner() As String)
            Dim aBatter() As String
            Dim initFlag As Boolean

            ' aBatter takes the previous values in the same layout while the labels get the new
            ' ones. aRunner must reach Runner's upper bound in its second dimension.
            ReDim aBatter(Runner.GetUpperBound(1))
            initFlag = True
            For II As Integer = aBatter.GetLowerBound(0) + 1 To aBatter.GetUpperBound(0)
                aBatter(II) = Runner(InningTB, II).Text
                Runner(InningTB, II).Text = aRunner(II)
                If aBatter(II) <> aRunner(II) Then initFlag = False
            Next II
            aBatter(0) = Batter(InningTB).Text
            Batter(InningTB).Text = aRunner(0)
            SubForm.TextBox2.Text = aRunner(0)
            ' If the batter and every base are unchanged, nothing is highlighted or recorded.
            If (aRunner(0) = aBatter(0)) And initFlag Then Exit Sub
            ' Clears order labels 1 to 9, then colours the batter's label like BLabel and each
            ' runner's like RLabel.
            For Index As Integer = 1 To 9
                OrderLabel(InningTB, Index).BackColor = System.Drawing.SystemColors.Control
            Next
            OrderLabel(InningTB, Integer.Parse(aRunner(0))).BackColor = BLabel.BackColor
            For Index As Integer = aRunner.GetLowerBound(0) + 1 To aRunner.GetUpperBound(0)
                If "" <> aRunner(Index) Then
                    OrderLabel(InningTB, Integer.Parse(aRunner(Index))).BackColor = RLabel.BackColor
                End If
            Next

            ' First pass: a player on base both before and after, even on another base, is blanked
            ' from both lists, so his ResponP entry stays as it is.
            For Index As Integer = aBatter.GetLowerBound(0) + 1 To aBatter.GetUpperBound(0)
                For Index2 As Integer = aRunner.GetLowerBound(0) + 1 To aRunner.GetUpperBound(0)
                    If "" = aBatter(Index) Then Continue For
                    If aBatter(Index) = aRunner(Index2) Then
                        aBatter(Index) = ""
                        aRunner(Index2) = ""
                        Exit For
                    End If
                Next Index2
            Next Index
            ' Second pass: each remaining old runner hands his ResponP entry to the first
            ' remaining new runner. Example: before first "4" and second "7", after second "4" and
            ' third "2"; pass one removes "4", and here ResponP(2) takes ResponP(7) while
            ' ResponP(7) becomes -1.
            For Index As Integer = aBatter.GetLowerBound(0) + 1 To aBatter.GetUpperBound(0)
                Dim BI As Integer
                '古い走者IDがＢなし
                If "" = aBatter(Index) Then Continue For
                BI = Integer.Parse(aBatter(Index))
                For Index2 As Integer = aRunner.GetLowerBound(0) + 1 To aRunner.GetUpperBound(0)
                    Dim RI As Integer
                    '新しい走者IDが無い
                    If "" = aRunner(Index2) Then Continue For
                    RI = Integer.Parse(aRunner(Index2))
                    '出塁情報の右シフト
                    ResponP(RI) = ResponP(BI)
                    ResponP(BI) = -1  '古い走者の出塁情報削除
                    aBatter(Index) = ""
                    aRunner(Index2) = ""
                    Exit For
                Next Index2
            Next
            ' Third pass, by base: a leftover old runner takes one off PitchNum row 2 for his
            ' entry and loses it; a leftover new runner is given the last column of PitchNum and
            ' adds one there.
            For Index As Integer = aBatter.GetLowerBound(0) + 1 To aBatter.GetUpperBound(0)
                Dim BI As Integer
                If "" <> aBatter(Index) Then
                    BI = Integer.Parse(aBatter(Index))
                    PitchNum(2, ResponP(BI)) -= 1
                    ResponP(BI) = -1  '古い走者の出塁情報削除
                End If
                If "" <> aRunner(Index) Then
                    BI = Integer.Parse(aRunner(Index))
                    ResponP(BI) = PitchNum.GetUpperBound(1)
                    PitchNum(2, ResponP(BI)) += 1
                End If
            Next Index
            TR_Check()
            PlayIndex += 1

            ' The play number is raised before XUndone stores it, together with the aRunner array
            ' as the passes left it.
            XUndone(0, PlayIndex, "打・走者変更", 33, InningTB, aRunner, True)
            '回復のための表示データの格納
        End Sub

        ''' <summary>
        ''' Fills the dialog with the current batter and runners, and on OK sends the batter and
        ''' three bases, in that order, to brSettingExe.
        ''' </summary>
        Private Sub MnuBRSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MnuBRSetting.Click
            If "" = Batter(InningTB).Text Then
                Dialog2.ComboBox1.SelectedIndex = -1
            Else
                Dialog2.ComboBox1.Text = Batter(InningTB).Text
            End If

            Dialog2.ComboBox2.Text = Runner(InningTB, 1).Text
            Dialog2.ComboBox3.Text = Runner(InningTB, 2).Text
            Dialog2.ComboBox4.Text = Runner(InningTB, 3).Text

            If DialogResult.OK = Dialog2.ShowDialog(Me) Then

                '各選手の変更監視
                Dim aRunners() As String = {Dialog2.ComboBox1.Text, Dialog2.ComboBox2.Text, _
                                            Dialog2.ComboBox3.Text, Dialog2.ComboBox4.Text}
                Call brSettingExe(aRunners)

            End If
        End Sub

        ''' <summary>
        ''' True only when all three base panels are visible, that is, a runner on each base.
        ''' </summary>
        Private Function Full_Base() As Boolean
            Return (TableLayoutPanel1.Visible And TableLayoutPanel2.Visible And TableLayoutPanel3.Visible)
        End Function

        ''' <summary>
        ''' Showing the team 0 picture shows CheckBox1 and hides CheckBox0; PictureBox10 below does
        ''' the reverse. Hiding a picture changes neither box.
        ''' </summary>
        Private Sub PictureBox00_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PictureBox00.VisibleChanged
            If PictureBox00.Visible Then
                CheckBox1.Visible = True
                CheckBox0.Visible = False
            End If
        End Sub

        Private Sub PictureBox10_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PictureBox10.VisibleChanged
            If PictureBox10.Visible Then
                CheckBox1.Visible = False
                CheckBox0.Visible = True
            End If
        End Sub

        Private Sub CheckBox0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CheckBox1.CheckedChanged, CheckBox0.CheckedChanged
            ' Redraws the pitcher of the side opposite InningTB, whichever box changed.
            Draw_Pitcher(InningTB Xor 1)
        End Sub

        Private Sub CheckBox0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CheckBox0.Click, CheckBox1.Click
            Exit_OrderMode()
        End Sub

        ''' <summary>
        ''' Left alignment shows the team image from the form's resources, and any other alignment
        ''' removes it. ExitButton0 copies both, and Label30 does the same for team 1 and
        ''' ExitButton1.
        ''' </summary>
        Private Sub Label29_TextAlignChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Label29.TextAlignChanged
            Dim wrkImage As System.Drawing.Bitmap

            If ContentAlignment.MiddleLeft = Label29.TextAlign Then
                wrkImage = New System.Drawing.Bitmap(Me.GetType, "0Team.png")
                wrkImage.MakeTransparent()
                Label29.Image = wrkImage
            Else
                Label29.Image = Nothing
            End If
            ExitButton0.TextAlign = Label29.TextAlign
            ExitButton0.Image = Label29.Image
        End Sub

        Private Sub Label30_TextAlignChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Label30.TextAlignChanged
            Dim wrkImage As System.Drawing.Bitmap

            If ContentAlignment.MiddleLeft = Label30.TextAlign Then
                wrkImage = New System.Drawing.Bitmap(Me.GetType, "1Team.png")
                wrkImage.MakeTransparent()
                Label30.Image = wrkImage
            Else
                Label30.Image = Nothing
            End If
            ExitButton1.TextAlign = Label30.TextAlign
            ExitButton1.Image = Label30.Image
        End Sub

        Private Sub MnuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MnuVersion.Click
            UserPanel.ShowDialog(Me)
        End Sub

        ''' <summary>
        ''' Finds a viewer through the registry App Paths entry, trying the first key before the
        ''' second. It returns the path in abExeName even when the version test below fails.
        ''' </summary>
        Private Function AdobeRdCheck(ByRef abExeName As String) As Boolean
            Const strRegkey8 As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Acrobat.exe"
            Const strRegkey7 As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe"
            Dim regkey As Microsoft.Win32.RegistryKey
            Dim wrkCurr As Diagnostics.FileVersionInfo
            abExeName = ""
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegkey8)
            If regkey Is Nothing Then
                regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegkey7)
                'check reader is installed in your PC
            End If
            If regkey Is Nothing Then Return False
            Try
                abExeName = CStr(regkey.GetValue(""))
            Catch exp As NullReferenceException
                abExeName = ""
            Finally
                regkey.Close()
            End Try
            ' No key or an empty default value gives False with abExeName empty.
            If "" = abExeName Then Return False
            wrkCurr = FileVersionInfo.GetVersionInfo(abExeName)
            ' And binds tighter than Or, so this is major above 8, or major 8 with minor 1 or
            ' more; 8.0 fails and 8.1 or 9.0 pass.
            Return (8 < wrkCurr.FileMajorPart) Or (8 = wrkCurr.FileMajorPart) And (1 <= wrkCurr.FileMinorPart)
        End Function

        ''' <summary>
        ''' Searches the program's folder and all subfolders for a file with the extension. The
        ''' first file whose extension equals strExt decides the result, as whether its shell verbs
        ''' include strCommand, and no such file gives False.
        ''' </summary>
        Public Function CommandCheck(ByVal strExt As String, ByVal strCommand As String) As Boolean
            Dim wrkExeName As String
            Dim wrkStartInfo As ProcessStartInfo
            For Each Index As String In _
             IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) _
                                   , ("*" & strExt), IO.SearchOption.AllDirectories)
                wrkExeName = Index
                ' A three-letter extension pattern also matches longer extensions, so each hit is
                ' checked again before its verbs are read.
                If strExt = IO.Path.GetExtension(wrkExeName) Then
                    wrkStartInfo = New ProcessStartInfo(wrkExeName)
                    For Each Verb In wrkStartInfo.Verbs
                        If strCommand = Verb Then
                            Return True
                        End If
                    Next
                    Return False
                End If
            Next
            Return False
        End Function

        Private Sub MenuItemHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuItemHelp.Click
            HelpDisplay()
        End Sub

        ''' <summary>
        ''' Opens the help file beside the program, using the default handler for it when AdobePath
        ''' is empty, or else that program opened at page 3 with bookmarks shown.
        ''' </summary>
        Public Sub HelpDisplay()
            Dim strPath As String
            Dim aProg As New System.Diagnostics.Process
            strPath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), HelpFile)
            If "" = AdobePath Then
                aProg.StartInfo.FileName = strPath
                aProg.StartInfo.Verb = "open"
            Else
                aProg.StartInfo.FileName = AdobePath
                aProg.StartInfo.Verb = "open"
                aProg.StartInfo.Arguments = (" /n" + " /a ""Page=3&scrollbar=1&pagemode=bookmarks"" """ + strPath + """")
            End If
            ' Unix: Mono's shell execute of a document fails; xdg-open opens it with its viewer
            If PlatformID.Unix = Environment.OSVersion.Platform Then aProg.StartInfo = New ProcessStartInfo("xdg-open", """" + strPath + """")
            aProg.Start()
            ' Disposing the Process object releases only this handle and leaves the started viewer
            ' running.
            aProg.Dispose()
        End Sub
End Class
