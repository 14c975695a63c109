' Holds the main scoring form's shared game state and the plumbing around it. This covers the
' per-team arrays, the cursors, the function-key mapping and the paths to the database, logs and
' Excel workbooks. Change-notifying properties for the put-out, assist, FC position and hit
' direction raise events, and while a game is running those events refresh the on-screen hint or
' the FC mode. Helpers read, write and delete per-user registry settings and lock or restore the
' device's auto-rotation. Startup loads function-key and cursor files from an AppData folder next
' to the executable. Closing a running game asks for confirmation, fills in the game times,
' flushes and closes the workbooks, and removes temporary database rows and files.
Option Compare Text

Imports JalvoRia.ExcelCreator.Xls
Imports JalvoRia.ExcelCreator
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Imports System.Reflection
Imports System.Drawing.Printing
Imports CharConvSpl
Imports System.Threading


Partial Public Class SlingShotMain
    Inherits Form

#Region "プロパティ定義"

    Public WaitFlag As Boolean = False
    Private LList As Point = New Point(0, 0)
    Private InningCt As Integer = 0
    Private InningTB As Integer = 0


    ''' <summary>
    ''' One slot per function key F1 to F8; -1 means no button is bound. Read_ApplicationData stores
    ''' the UserButton index for each key found in the key-setting file.
    ''' </summary>
    Private CmdCode() As Integer = {-1, -1, -1, -1, -1, -1, -1, -1}

    Private Game As Boolean = False
    Private GameNo As Integer = 0
    ''' <summary>
    ''' Workbook handles passed to XlsCrt.CloseBookEx when a running game is closed; slots 0, 2 and
    ''' 3 are the ones closed there.
    ''' </summary>
    Private BookID() As Object = {0, 0, 0, 0, 0, 0}
    Private rdWindmill As String = "" 'レジストリから読込んだデータベースの指定

    '試合に参加する各エリアの管理
    Public TeamName() As String = New String() {}          '試合に参加するチーム名
    Public TeamNo() As Integer = New Integer() {}          '試合に参加するチーム名(エリア管理番号)
    Private SheetNo() As Integer = New Integer() {}         '操作するシート番号（Windmillデータベース）
    Private RowNo() As Integer = New Integer() {}           '操作する行番号（Windmillデータベース）
    Private LogSheet() As Integer = New Integer() {}        '操作するシート番号（スコアデータベース）
    ''' <summary>
    ''' Each jagged array has two elements, one per team (index 0 and 1), and each element is a
    ''' two-dimensional table.
    ''' </summary>
    Private Batting(1)(,) As Integer                        '打順管理番号（１行目の管理番号１－９＝０：初期値はシート番号）
    Private PName(1)(,) As String                           '選手名
    Private P_C(,) As Integer = New Integer(,) {{-2, -2, -2}, {-2, -2, -2}} '代打（-2：初期値　-1：代打なしから代打へ変更したことを示す　0:代打なしに代打から戻す）
    Private OldPosition(1)(,) As String                     '従来の守備位置一覧表
    Private Staff(2)() As String                            'スタッフ一覧
    Private StartFP() As String = {"", ""}                     '先発投手(初期値「シートNO」)       「先発投手」…「先発投手　登板者」と重複表示の場合がある為の設定
    Private PlayerIndex(1, 10, 3) As Integer  '選手データの配列インデックス（管理ＮＯ／チーム／打順）
    Private PitchRow() As Integer = New Integer() {0, 0}   'スコアデータベース表の書込み行（チーム）

    Private ExcelFile0 As String = ""                       'ブック「得点記録0」
    Private Windmill As String = ""                         'Windmillデータベース ファイルパス
    Private AdobePath As String = ""                        'Adobe ランチャーファイルパス
    Public LivePath() As String = {"", ""}                  '実況ホームページ ファイルパス（[0]:新【以降は全てこれを使用】　[1]:旧）
    Private H_RFlag As Boolean = False                      'False：代打（H）True：代走（R）

    '２０１４年１０月番外編／団体戦・個人戦処理
    Public League As Boolean = False                        '試合形式：団体戦（本戦）=True／トーナメント=False
    Public ExcelPro As Boolean = False                      'Excel起動
    Public Tie_Break() As Integer = {8, 8, 0}               '延長バテ条件・S1（初期8回・[0]:先行（表）  [1]:後行（裏））、S2(初期値0回)

    Private LogPath As String = ""                          'ログフォルダ名
    Private PlayIndex As Integer = 0                        '「ホームページ起動」用カウンタ
    Private ExeMode As Integer = 0                          '実行モード（0:最初から　1:行削除挿入要　2:記録データ読込み　3:操作のし直し）
    Private ClickMode As Integer = 0                        'クリック実行の登録
    Private ButtonCode As Integer = 0                       '操作ボタンのコード（機能コマンド／入力コマンド／捕手指定／審判指定）
    Private OSKpath As String = ""                          'osk.exe　ファイルパス
    Private strPbP() As String = {"", ""}                      'プレーバイプレー文字列
    Private ScoreComm(,) As String = New String(,) {}          'スコア情報　コメント

    Private PbPArray(,) As String = New String(,) {}           'プレーバイプレー文字列（記録データ登録用）＜ Excel処理用
    Private EditFlag() As Boolean = {True, True}               '訂正ボタン用フラグ（True:記録表示  False:記録無）

    '---- マウスカーソル ----
    Private AppCursor() As Cursor = {Cursors.Arrow, Cursors.Cross, Cursors.Default, Cursors.Default, Cursors.Default}
    ''' <summary>
    ''' Defaults stay in place for any slot whose .cur file is missing or fails to load in
    ''' Read_ApplicationData. The slot order must match the file-name lists used there.
    ''' </summary>
    Private DirCursor() As Cursor = {Cursors.Cross, Cursors.Cross, Cursors.Cross, Cursors.Cross, Cursors.Cross, Cursors.Cross}

    '-------------------------------------------------
    Private ResponP() As Integer = {0, -1, -1, -1, -1, -1, -1, -1, -1, -1}    'リリース選手管理番号　（最新の配列番号は[0]】
    Private PitchNum(,) As Integer = New Integer(3, 0) {}       '投球結果

    Private ChangeCode As Integer = 0
    Private ErrPos As String = "" '実行結果サポート用エラー位置

    Private TRpitcher As Integer = 0                        'ファーストリリーフ緊急対応　当該選手管理番号

    Private TitleName() As String = {"", "", "", "", ""}       'タイトル名称
    Private V2MDB As Boolean = False                        'Ver.2系データベース


    Private EngTeam() As String = New String() {}              '英語表示対応チーム
    Private Park() As String = New String() {}                 '英語表示対応球場
    Private Strikes(2) As Integer                           'ストライク個数（０個～）
    Private Balls(5, 0) As Integer                          'ボール個数（第１～第６）
    Private ResBall As Integer = -1

    '---------------------------------------------------------
    Private InnData(3) As Integer                           'イニングデータ
    Private CurFlag As Integer = 0                          'シートイニングデータバックアップフラグ

    Private battCount(10) As Integer                        '打数（打者打数：[0]／記録用：[1]チーム打数（表／裏）[2](表)[3](裏)／okIcon_Click用:総イニング表裏打数[4]）

    '---------------------------------------------------
    '---------------------------------------------------
    Public DataVer As Integer = 7                           'データバージョン
    '-------------------------------------------------------
    Private TieInn As Integer = 1                           '通常延長のイニング開始（1:14イニング終了時(定数)　2：15イニング終了時　3:16イニング終了時)
    Private WPmode As Integer = 0                           'リリース効果　登録モード（0:リリース投手　1:最終回担当投手　2:勝敗投手選択　3:セーブ投手選択　4:勝敗／セーブ投手選択）
    Private FCmode As Integer = 0                           'ＦＣ登録モード管理(0:ＦＣ前　1:ＦＣ選択した際の捕手記録　2:ＦＣの後の一塁以降記録　3:ＦＣの後のゲッツー記録はbCount=1)
    Private FP_Inning As Integer = -2                       '先発投手登録区分（-2:初期値  -1:先発登録済　0以上：登板者登録済みイニング（cfd.nInn)）
    Private Order_Posi(,) As String = {{"", "", "", "", "", "", "", "", "", ""}, {"", "", "", "", "", "", "", "", "", ""}} '打順／従来の守備位置
    Private FP(,) As String = {{"", ""}, {"", ""}}          '１行目：先発投手  2行目（最終回登板投手）
    Private DPNo() As Integer = New Integer() {-1, -1}      'ダブルプレー区分（0:一塁フォースアウト  1:一塁プレイ） ※ [0]:ホーム意味・総イニング（表）　[1]: 総イニング(裏)規制


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "プロパティ処理"

    ''' <summary>
    ''' Because of Option Compare Text, the &lt;&gt; test ignores case. Assigning a value that
    ''' differs only in letter case neither stores it nor raises PutOutChanged.
    ''' </summary>
    Public Property PutOut() As String
        Get
            Return _PutOut
        End Get
        Set(ByVal Value As String)
            If _PutOut <> Value Then
                _PutOut = Value
                ' プロパティ値が変化した場合に、イベントを発生させる
                RaiseEvent PutOutChanged(Me, New EventArgs())
            End If
        End Set
    End Property
    Private _PutOut As String = ""
    ''' <summary>
    ''' Same pattern as PutOut: case-insensitive comparison, and AssistChanged is raised only on a
    ''' real change.
    ''' </summary>
    Public Property Assist() As String
        Get
            Return _Assist
        End Get
        Set(ByVal Value As String)
            If Value <> _Assist Then
                _Assist = Value
                RaiseEvent AssistChanged(Me, New EventArgs())
            End If
        End Set
    End Property
    Private _Assist As String = ""
    Public Property fcPos() As String
        Get
            Return _fcPos
        End Get
        Set(ByVal Value As String)
            If Value <> _fcPos Then
                _fcPos = Value
                RaiseEvent fcPosChanged(Me, New EventArgs())
            End If
        End Set
    End Property
    Private _fcPos As String = ""
    ''' <summary>
    ''' Stores into _errPos1 but raises fcPosChanged, so a change here also reaches fcPos_Changed
    ''' and setFcMode.
    ''' </summary>
    Public Property errPos1() As String
        Get
            Return _errPos1
        End Get
        Set(ByVal Value As String)
            If Value <> _errPos1 Then
                _errPos1 = Value
                RaiseEvent fcPosChanged(Me, New EventArgs())
            End If
        End Set
    End Property
    ''' <summary>
    ''' Raises hitChanged only when the direction moves to or from -1. For example -1→3 raises it,
    ''' 3→5 updates silently, and 5→-1 raises it again, so listeners see only the set and cleared
    ''' transitions.
    ''' </summary>
    Public Property hitDir() As Integer
        Get
            Return _hitDir
        End Get
        Set(ByVal Value As Integer)
            If Value <> _hitDir Then
                If (Value = -1) Or (_hitDir = -1) Then
                    _hitDir = Value
                    ' プロパティ値が変化した場合に、イベントを発生させる
                    RaiseEvent hitChanged(Me, New EventArgs())
                Else
                    _hitDir = Value
                End If
            End If
        End Set
    End Property
    Private _hitDir As Integer = -1
    ''' <summary>
    ''' Plain flag with no change event, unlike the other properties here; it starts as True.
    ''' </summary>
    Public Property bCountFlag() As Boolean
        Get
            Return _bCountFlag
        End Get
        Set(ByVal Value As Boolean)
            _bCountFlag = Value
        End Set
    End Property
    Private _bCountFlag As Boolean = True

    ''' <summary>
    ''' The change handlers do nothing outside a game, so assigning properties during setup or
    ''' teardown triggers no hint refresh.
    ''' </summary>
    Private Sub PutOut_Chenged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.PutOutChanged
        If Game Then setLabelHint()
    End Sub

    Private Sub Assist_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AssistChanged
        If Game Then setLabelHint()
    End Sub

    Private Sub hitDir_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.hitChanged
        If Game Then setLabelHint()
    End Sub

    ''' <summary>
    ''' An FC position change, including one made through errPos1, re-evaluates the FC mode instead
    ''' of the label hint.
    ''' </summary>
    Private Sub fcPos_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.fcPosChanged
        If Game Then setFcMode()
    End Sub
#End Region

#Region "関連処理"

    ''' <summary>
    ''' Mode True saves the current AutoRotation "Enable" value in the static sKey and writes 0 if
    ''' it was not already 0. Mode False writes the saved value back, only if one was saved (sKey
    ''' &gt;= 0) and it differs from the current value. Example: Enable=1 → lock saves 1 and writes
    ''' 0 → unlock writes 1.
    ''' </summary>
    Private Sub RotateLock(ByVal Mode As Boolean)
        Dim rKey As RegistryKey
        ' Static, so the value saved by the locking call survives until the later restoring call.
        ' It stays -1 if locking never ran, which makes the restore do nothing.
        Static sKey As Integer = -1
        Dim Code As Integer = -1, rdKey As Integer = -1
        Dim key As String = "Software\Microsoft\Windows\CurrentVersion\AutoRotation"
        ' Opened writable under HKLM; when the key cannot be opened, rKey is Nothing and the whole
        ' method does nothing.
        rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key, True)
        If Not rKey Is Nothing Then
            rdKey = rKey.GetValue("Enable")
            If Mode = True Then '端末自動回転を固定する場所
                sKey = rdKey
                If rdKey <> 0 Then Code = 0
            Else '端末自動回転をもとに設定する場所
                If 0 <= sKey AndAlso sKey <> rdKey Then Code = sKey
            End If
            If 0 <= Code Then rKey.SetValue("Enable", Code)
            rKey.Close()
            ' WM_SETTINGCHANGE is broadcast only after a value was actually written, so calls that
            ' change nothing send no message.
            If 0 <= Code Then SendNotifyMessage(HWND_BROADCAST, WM_SETTINGCHANGE, 0, "Environment")
        End If
    End Sub

    ''' <summary>
    ''' Reads a string value from the per-user location that VB's SaveSetting/GetSetting use, under
    ''' this product's WindmillDB section. The "" argument is returned when the value is absent.
    ''' </summary>
    Private Function get_Regkey(ByVal keyName As String) As String
        Return CStr(Microsoft.Win32.Registry.GetValue _
            ("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" &
             My.Application.Info.ProductName & "\WindmillDB", keyName, ""))
    End Function

    Private Sub set_Regkey(ByVal keyName As String, ByVal stringValue As String)
        Microsoft.Win32.Registry.SetValue _
            ("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" &
             My.Application.Info.ProductName & "\WindmillDB", keyName, stringValue)
    End Sub

    ''' <summary>
    ''' The False argument to DeleteValue makes a missing value a no-op, and a missing key skips the
    ''' delete entirely.
    ''' </summary>
    Private Sub del_Regkey(ByVal keyName As String)
        Dim regPath As String = "Software\VB and VBA Program Settings\" & My.Application.Info.ProductName & "\WindmillDB"

        Dim DelKey As Microsoft.Win32.RegistryKey _
            = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPath, True)

        If DelKey IsNot Nothing Then
            DelKey.DeleteValue(keyName, False)
            DelKey.Close()
        End If

    End Sub

    Private Sub SlingShotMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' FTP settings are saved only when the FTP menu item is checked.
        If MenuFTP.Checked Then Call FTPForm.Save_ftpSetting()

        ' Puts back the auto-rotation setting saved by an earlier RotateLock(True).
        RotateLock(False)

        '<ADD 2017/10/02>--------------------------------------
        '備考：
        '1)JPEG、GIFファイルサブフォルダ「Zip」内は NowLocal2()内　呼出し「 Now_Save() 」でフォルダー・ファイルを作成される
        '  →Zipファイルは回転Local.AddDateAndTime 内　呼出し「Now_Upload2(cpath) で作成される】
        '2)本処理目的はJPEG、GIFフォルダー・ファイルの削除【　Now_Save()でも削除処理は行なわれるが、FTPフォーム現時点で閉じる場合があるので】
        If System.IO.Directory.Exists(IO.Path.Combine(LogPath, "Zip")) = True Then
            ' Recursive delete of the image subfolder under the log folder, so anything left there
            ' does not persist after exit.
            System.IO.Directory.Delete(IO.Path.Combine(LogPath, "Zip"), True)
        End If
        '<ADD 2017/10/02>--------------------------------------

        If Not (objXlApp Is Nothing) Then
            ' Excel is reached through late binding, so Quit is invoked by name through
            ' reflection. The reference is then dropped.
            objXlApp.GetType.InvokeMember("Quit", _
                BindingFlags.InvokeMethod, _
                Nothing, objXlApp, Nothing)
            objXlApp = Nothing
        End If
    End Sub

    Private Sub SlingShotMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Game Then
            Dim att As AssemblyTitleAttribute _
                = CType(Attribute.GetCustomAttribute _
                (Assembly.GetExecutingAssembly, GetType(AssemblyTitleAttribute)), AssemblyTitleAttribute)
            ' Button2 (Cancel) is the default, so pressing Enter keeps the game open. Cancel sets
            ' e.Cancel and skips all shutdown work below.
            If DialogResult.Cancel = MessageBox.Show(Me, _
                "試合中です" & Environment.NewLine & "終了しますか？", att.Title & "終了確認", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) Then
                e.Cancel = True '「キャンセル」選択
                Exit Sub
            End If
            '同時記録モード時にアワー終了時刻表示
            If ExeMode <> 3 Then
                '試合開始時刻
                GameInfo.Label28.Text = Format(StartTime, "H:mm")
                '試合終了時間
                Dim EndTime As Date = Round_Time(Now)
                GameInfo.Label29.Text = Format(EndTime, "H:mm")
                ' Playing time is the elapsed time minus the interruption time. Example: start
                ' 13:00, end 15:10, interruptions 0:20 → Label30 shows 0:20 and Label31 shows
                ' 1:50.
                Dim GameTime As TimeSpan = EndTime.Subtract(StartTime)
                GameInfo.Label30.Text = Interval0.ToString("h\:mm")     '中断時間
                GameInfo.Label31.Text = GameTime.Subtract(Interval0).ToString("h\:mm")  '試合時間
            End If
            '======ファンクションキー機能の実行（２）===================
            Trans_Excel1(2)
            ' Removes the work sheets for the batting-first side, the batting-second side and the
            ' screen before the books are closed with saving.
            XlsCrt.DeleteSheet(XlsCrt.SheetNo2("先攻"), 1)
            XlsCrt.DeleteSheet(XlsCrt.SheetNo2("後攻"), 1)
            XlsCrt.DeleteSheet(XlsCrt.SheetNo2("画面"), 1)
            XlsCrt.CloseBookEx(True, BookID(0))      '「Windmillデータベース」クローズ
            XlsCrt.CloseBookEx(True, BookID(2))      '「ゲーム記録」クローズ
            XlsCrt.CloseBookEx(True, BookID(3))      '「チーム成績」クローズ
        End If
        'ゲームが終了した状態の場合
        If 0 < GameNo Then
            ' Runs even when no game is in progress: any positive GameNo removes that game's rows
            ' with 情報ＩＤ=61 from ＭＴ１.
            Cmd_Execute(Me, ConnStr & Windmill _
                        , "DELETE FROM ＭＴ１ WHERE 情報ＩＤ=61 AND 試合番号=" & GameNo.ToString())
        End If
        'フォーム終了時の処理
        SubForm.Close()
        ' Change(-1, -1) stops further timer callbacks before the timer is disposed.
        mTimer.Change(-1, -1)
        mTimer.Dispose()
    End Sub


    ''' <summary>
    ''' Creates the AppData folder beside the executable if it is missing. If creation fails the
    ''' method exits at once, so no key mapping or custom cursors are loaded and the field defaults
    ''' remain.
    ''' </summary>
    Private Sub Read_ApplicationData()
        Dim AppPath As String = IO.Path.Combine(IO.Path.GetDirectoryName( _
                                                 System.Reflection.Assembly.GetExecutingAssembly.Location) _
                                                 , "AppData")
        If Directory.Exists(AppPath) = False Then
            Try
                Directory.CreateDirectory(AppPath)
            Catch ex As Exception
                Exit Sub
            End Try
        End If
        Dim TempData As String = IO.Path.Combine(IO.Path.GetDirectoryName( _
                                                 System.Reflection.Assembly.GetExecutingAssembly.Location) _
                                                 , "TempData")
        ' Moves files from TempData into AppData, overwriting files with the same name. A source
        ' file is deleted only after its copy succeeded, and the folder is removed only once it is
        ' empty, so a failed copy keeps its file for the next start.
        If Directory.Exists(TempData) Then
            Dim FileList() As String = Directory.GetFiles(TempData)
            For Each TmpFile As String In FileList
                Dim er As Boolean = False
                Try
                    File.Copy(TmpFile, IO.Path.Combine(AppPath, IO.Path.GetFileName(TmpFile)), True)
                Catch ex As Exception
                    er = True
                End Try
                If Not er Then
                    Try
                        File.Delete(TmpFile)
                    Catch ex As Exception
                    End Try
                End If
            Next
            If Directory.GetFiles(TempData).Length = 0 Then
                Try
                    Directory.Delete(TempData, True)
                Catch ex As Exception
                End Try
            End If
        End If

        Dim targetFile As String = IO.Path.Combine(AppPath, CodeFile)
        If File.Exists(targetFile) Then
            ' A negative result from ReadBook means the key-setting book could not be opened. In
            ' that case no key is mapped and every CmdCode slot stays -1.
            If 0 > XlsCrt.ReadBook(targetFile) Then
                MessageBox.Show(Me, "ファンクションキー設定ファイルを読込みできません。",
                                "ファイル読込みエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                XlsCrt.SheetNo = 0
                For ix As Integer = CmdCode.GetLowerBound(0) To CmdCode.GetUpperBound(0)
                    ' The value read for button ix is a function-key number. Only 1 to
                    ' CmdCode.Length (8) is accepted. Example: ix=3 with value 5 sets CmdCode(4)=3
                    ' and adds "<F5>" to button 3's caption. If two buttons name the same key, the
                    ' later ix wins.
                    Dim btn As Integer = XlsCrt.Cell("A1", ix, 9).Long
                    If btn <= CmdCode.Length And 0 < btn Then
                        CmdCode(btn - 1) = ix
                        UserButton(ix).Text = UserButton(ix).Text & Environment.NewLine & "<F" & btn.ToString & ">"
                    End If
                Next
                XlsCrt.CloseBook(False)
            End If
        Else
            MessageBox.Show(Me, "ファンクションキー設定ファイルが見つかりません。",
                             "ファイル読込みエラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        For Each cur As String In New String() {"Cursor_Game.cur", "Cursor_Order.cur", "Fly.cur", "Liner.cur", "Ground.cur"}
            targetFile = IO.Path.Combine(AppPath, cur)
            If File.Exists(targetFile) Then     'マウスカーソル定義ファイル
                ' LoadImage with type 2 (IMAGE_CURSOR) and flags &H50 (LR_LOADFROMFILE |
                ' LR_DEFAULTSIZE) loads the .cur file from disk. A zero handle leaves the default
                ' cursor.
                Dim imptr As IntPtr = LoadImage(IntPtr.Zero, targetFile, 2&, Nothing, Nothing, &H50)
                ' The slot is found by the file's position in the same name list, so list order
                ' decides which AppCursor entry each file replaces.
                If Not (imptr = IntPtr.Zero) Then AppCursor(Array.IndexOf(New String() _
                                    {"Cursor_Game.cur", "Cursor_Order.cur", "Fly.cur", "Liner.cur", "Ground.cur"} _
                                         , cur)) = New Cursor(imptr)
            End If
        Next

        ' Same loading scheme for the hit-direction cursors, with the list order matching the
        ' DirCursor slots.
        For Each cur As String In New String() {"Cross.cur", "Center.cur", "Down.cur", "Up.cur", "Right.cur", "Left.cur"}
            targetFile = IO.Path.Combine(AppPath, cur)
            If File.Exists(targetFile) Then     'マウスカーソル定義ファイル
                Dim imptr As IntPtr = LoadImage(IntPtr.Zero, targetFile, 2&, Nothing, Nothing, &H50)
                If Not (imptr = IntPtr.Zero) Then DirCursor(Array.IndexOf(New String() _
                                    {"Cross.cur", "Center.cur", "Down.cur", "Up.cur", "Right.cur", "Left.cur"} _
                                         , cur)) = New Cursor(imptr)
            End If
        Next

    End Sub

    Private Function Get_OSKpath() As String
        Dim tmp As String
        Dim spath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        ' Removing " (x86)" turns the 32-bit Program Files path into the native one, so a 32-bit
        ' process on 64-bit Windows still finds the shared ink folder.
        spath = spath.Replace(" (x86)", "")
        tmp = Path.Combine(spath, "common files\microsoft shared\ink\tabtip.exe")
        ' Returns the full path when tabtip.exe exists, otherwise an empty string that callers can
        ' test.
        If File.Exists(tmp) Then
            Get_OSKpath = tmp
        Else
            Get_OSKpath = ""
        End If
    End Function

#End Region

End Class
