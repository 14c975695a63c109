' A Windows form that prepares game order data from an Access work database and Excel workbooks.
' On load it rebuilds working folders next to the executable, and it fills the team and game lists
' only when the work database already exists. It also finds a staff workbook and loads a settings
' workbook into thirteen text boxes. Each workbook read through Crt1 follows the same order:
' ReadBook, read cells, then CloseBook, so these reads must not overlap. Option Compare Text makes
' string comparisons case-insensitive, so ".XLS" and ".xls" compare equal.
Option Compare Text

Imports JalvoRia.ExcelCreator
Imports OpenCvSharp
Imports OpenCvSharp.Extensions
Imports System.IO
Imports System.Reflection
Imports ZXing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class OrderMain
    Inherits System.Windows.Forms.Form

    Const WorkDB = "Work.mdb"   'DBファイル名
    Const StaffFile = "Staff"   'スタッフデータファイル名
    Const CardOrder = "LineUpCard.xls"       '打順印刷カード名
    Const OutLineUp = "LineUpCard***.xls"    'Live用打順フォーマット名
    Const CardStart = "StartList.xls"        '試合登録用カード名
    Const OutStart = "StartList***.xls"      'Live用開始登録名
    Const CardScore = "ScoreCard.xls"        'スコアカードカード名
    Const OutScore = "ScoreCard***.xls"      'Live用スコアカード名
    Dim ExcelPro As Boolean = False     'Excel形式
    Dim objXlApp = Nothing              'Excel管理オブジェクト
    Dim WorkFolder As String = ""  '作業用フォルダ
    Dim ZipFolder As String = "" 'ZIPを入れるフォルダ
    Dim ExtractFolder As String = "" '解凍用フォルダーのこと
    ''' <summary>
    ''' Jagged array with six slots (indices 0 to 5), and each slot holds its own string array.
    ''' </summary>
    Dim DataFiles(5)() As String        'データファイル
    Dim DBFolder As String = ""         '維持管理DBフォルダ
    Dim DBPath As String = ""           '維持管理DB名
    Dim StaffPath As String = ""        'スタッフデータパス
    Dim TieBreak As Integer = 8         'タイブレーク回
    Dim JDL As String = "0"             'JDL区分
    Dim Stadium() As String = {"", ""}  '球場名
    Dim League As Boolean = False       'リーグ対戦
    Dim TeamData(,) As String = {}      'チームデータ
    Dim OrderMode As Integer = 0        '処理区分
    Dim qrFolder As String = ""
    Dim graphic As Graphics
    Dim frame As Mat
    Dim bmp As Bitmap
    Dim capt As VideoCapture

    Dim qrReader As BarcodeReader       'バーコードリーダー
    Dim prevData As String = ""         'スタッフデータ

    '------写真設定--------------'
    Const SettingName = "StaffSetting.xls"  '設定ファイル
    Dim SettingFile As String = ""          '設定ファイルパス
    Dim ReadStaff As String = ""            'データ登録列
    Dim ReadFolder As String = ""           '写真フォルダー列
    Dim SaveMode As Integer = 0             '設定
    Public txtBox As List(Of TextBox) = New List(Of TextBox)

    Dim ZipPath As String = ""  'ZIP一時保存とりあえず保留
    Dim WorkPath As String = ""     '保留

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The order of steps matters: folders must exist and DBPath must be set before Get_Team and
    ''' Get_Order run, and the buttons stay disabled unless the database file is found.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) _
            Handles Me.Load
        Dim strPath As String = ""  'データパス文字

        Me.Text = My.Application.Info.AssemblyName & " " & My.Application.Info.Version.ToString
        Label11.Text = My.Application.Info.Copyright

        CreateButton.Enabled = False
        ListBox1.Items.Clear()              '試合選択リスト初期化
        ListBox2.DataSource = Nothing             'チーム選択リスト初期化
        RadioButton3.Checked = True
        Label4.Text = ""                    'ステータス表示
        Label18.Text = ""                   'データ表示ラベル

        RadioNew.Checked = True
        '埋め込みフォント
        Crt1.Pdf.EmbedFonts = New String() {"*"}

        '--テキストボックス（スタッフ登録）---'
        With txtBox
            .Clear()
            .Add(CellText0)
            .Add(CellText1)
            .Add(CellText2)
            .Add(CellText3)
            .Add(CellText4)
            .Add(CellText5)
            .Add(CellText6)
            .Add(CellText7)
            .Add(CellText8)
            .Add(CellText9)
            .Add(CellText10)
            .Add(CellText11)
            .Add(CellText12)
        End With
        '-------------------'

        'Excel形式が変更されたときの確認
        ExcelPro = ExcelCheckA()

        'プログラムの保存パス
        strPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)

        '作業フォルダー
        WorkFolder = Path.Combine(strPath, "SmartOrderWork")
        '作業データ保存フォルダーがあったら消しておく。
        If Directory.Exists(WorkFolder) Then
            ' Deleting recursively throws away files left from an earlier run, and the folder is
            ' created again empty further down.
            Directory.Delete(WorkFolder, True)
        End If

        'Zip用ファイルはプログラムフォルダー内にある、SmartOrderZipフォルダーに一時保存する。
        ZipFolder = Path.Combine(strPath, "SmartOrderZip")
        'ZIPフォルダーは一度削除する。
        If Directory.Exists(ZipFolder) Then
            Directory.Delete(ZipFolder, True)
        End If
        '　解凍用フォルダー
        ExtractFolder = Path.Combine(strPath, "Extract")

        Button0.Enabled = False     'マスタ取込
        Button1.Enabled = False     '試合選択
        Button3.Enabled = False     '開始登録
        Button6.Enabled = False     '打順取込
        Button7.Enabled = False     '打順作成
        Button10.Enabled = False    'チーム情報登録
        Button11.Enabled = False    'スコアカード作成
        Button8.Enabled = False     'Live用ファイル作成
        CreateButton.Enabled = False

        Button13.Enabled = False 'バックアップ

        '　バージョンアップされた場合のみ選択肢あり。
        '　バージョンアップ無なら、隠しておく。
        UpDown1.Visible = ExcelPro
        UpDown3.Visible = ExcelPro

        '作業用フォルダー
        Directory.CreateDirectory(WorkFolder)
        'ZIP用ファイルをプログラムフォルダー内にある、SmartOrderZipフォルダーに一時保存する。
        Directory.CreateDirectory(ZipFolder)

        ZipPath = Path.Combine(strPath, "ZipFile")
        WorkPath = Path.Combine(strPath, "StaffWork")
        If Not Directory.Exists(WorkPath) Then
            Directory.CreateDirectory(WorkPath)
        End If

        'DBフォルダーがなければ作る
        DBFolder = Path.Combine(strPath, "DB")
        If Not Directory.Exists(DBFolder) Then
            Directory.CreateDirectory(DBFolder)
        End If
        DBPath = Path.Combine(DBFolder, WorkDB)

        ' Without Work.mdb, Button0, Button1, Button3 and Button13 stay disabled and both list
        ' boxes stay empty.
        If File.Exists(DBPath) Then
            'データの存在を確認して、存在の場合は名前を出力する。
            GetTitleName(DBPath)
            Button0.Enabled = True     'マスタ取込
            Button13.Enabled = True 'バックアップ
            Button1.Enabled = True     '試合選択
            Button3.Enabled = True     '開始登録
            ' Passing False hides only the "no data" message for empty tables, while a failed read
            ' still shows an error box.
            Get_Team(False)         'チーム名を読込む
            Get_Order(False)        '打順
        End If

        'スタッフデータの確認 .XLS=2003 .XLSX=2007以降
        StaffPath = ""
        ' When both Staff.xls and Staff.xlsx exist, the .xls file wins, and StaffPath stays empty
        ' when neither exists.
        If File.Exists(Path.Combine(DBFolder, StaffFile & ".xls")) Then
            StaffPath = Path.Combine(DBFolder, StaffFile & ".xls")
        ElseIf File.Exists(Path.Combine(DBFolder, StaffFile & ".xlsx")) Then
            StaffPath = Path.Combine(DBFolder, StaffFile & ".xlsx")
        End If

        '写真データの設定
        Crt1.ExcelFileType = ExcelFileType.XlsType
        '設定ファイル
        SettingFile = Path.Combine(DBFolder, SettingName)
        '設定ファイルがある場合
        If File.Exists(SettingFile) Then
            '設定ファイルが読込めたならば
            If 0 <= Crt1.ReadBook(SettingFile) Then
                'データ表示
                Dim x As Integer = 0
                ' When the loop ends, x equals txtBox.Count (13), so ReadStaff comes from index 13
                ' and ReadFolder from index 14, both with second index 0.
                For x = 0 To txtBox.Count - 1
                    txtBox(x).Text = Crt1.Pos(x, 0).Str
                Next
                ReadStaff = Crt1.Pos(x, 0).Str   'データ
                x += 1
                ReadFolder = Crt1.Pos(x, 0).Str  '写真
            End If
            ' CloseBook runs whenever the settings file exists, even if ReadBook returned a
            ' negative value.
            Crt1.CloseBook(False)
        End If

        'QRバーコード保存用
        qrFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "LineUp")

        ' The QR folder is "LineUp" under the user's Personal (Documents) folder and is created
        ' when it is missing.
        If Not Directory.Exists(qrFolder) Then
            Directory.CreateDirectory(qrFolder)
        End If

    End Sub

    '----------------------------------------'
    ' 内　容：文字内の空白カット
    ' 引数　：strData--対象データ
    ' 戻ると：Function--処理後データ
    '----------------------------------------'
    Private Function SpaceCut(ByVal strData As String) As String

        Dim templine As String = strData.Replace("　", " ")
        templine = templine.Trim

        If IsNothing(templine) Then
            Return ""
        End If

        ' One Replace pass can leave a double space behind, so the loop repeats until none are
        ' left: four spaces become two, then one.
        While templine.IndexOf("  ") >= 0
            templine = templine.Replace("  ", " ")
        End While
        Return templine
    End Function

    '--------------------------------------'
    ' 内　容：チーム名取得
    ' 戻ると：
    '--------------------------------------'
    Private Function Get_Team(ByVal mFlag As Boolean) As Boolean
        Dim tblname As String = "GAME"
        Dim DS As DataSet = New DataSet

        'データ取得と再表示
        If Not Get_DataSet(ConnStr & DBPath, "SELECT チーム番号,チーム名 FROM チーム ORDER BY チーム番号 ASC", tblname, DS) Then
            MessageBox.Show(Me, "チーム情報を読込みできません。", "データエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' The data source is cleared before the members and the new table are set, so an empty
        ' result leaves the list unbound.
        ListBox2.DataSource = Nothing
        If 0 < DS.Tables(tblname).Rows.Count Then
            ListBox2.DisplayMember = "チーム名"
            ListBox2.ValueMember = "チーム番号"
            ListBox2.DataSource = DS.Tables(tblname)
        Else
            If mFlag Then
                MessageBox.Show(Me, "チーム情報がありません。", "データエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End If

        Return True
    End Function

    '-----------------------------------------'
    ' 内　容：打順データ有試合取得
    '-----------------------------------------'
    Private Function Get_Order(mFlag As Boolean) As Boolean
        Dim tblname As String = "GAME"
        Dim DS As DataSet = New DataSet

        ' Returns True only when at least one game number row exists, and the list holds the
        ' numbers as strings in ascending order.
        If Not Get_DataSet(ConnStr & DBPath, "SELECT 試合番号 FROM Ｔ打順表 ORDER BY 試合番号 ASC", tblname, DS) Then
            MessageBox.Show(Me, "試合情報を読込みできません。", "データエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ListBox1.Items.Clear()
        If 0 < DS.Tables(tblname).Rows.Count Then
            For x As Integer = 0 To DS.Tables(tblname).Rows.Count - 1
                ListBox1.Items.Add(DS.Tables(tblname).Rows(x).Item("試合番号").ToString)
            Next
        Else
            If mFlag Then
                MessageBox.Show(Me, "試合情報がありません。", "データエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End If
        Return True
    End Function
    'xlsからスタッフデータを読込む
    Private Sub GetStaffData(ByVal FilePath As String, ByRef StaffName(,) As String)
        Dim RetCode As Integer
        Dim MaxData As XYPoint
        Dim CellData As Object
        Dim MaxCt As Integer       'データ最大数
        Dim TeamCol As Integer     'チーム情報
        '--Excelファイルの判断--'
        If ".xls" = Path.GetExtension(FilePath) Then
            Crt1.ExcelFileType = ExcelFileType.XlsType
        Else
            Crt1.ExcelFileType = ExcelFileType.XlsxType
        End If
        '-------------------'
        RetCode = Crt1.ReadBook(FilePath)
        'データのある最大位置
        MaxData = Crt1.GetMaxData(MaxEndPoint.Cell)
        ' MaxData.Y is taken as the last row with data, and the loop starts at row 1, so row 0 is
        ' never read.
        MaxCt = MaxData.Y
        '配列へ書き込み
        If 1 <= MaxCt Then
            TeamCol = 0
            ' ReDim Preserve can only grow the last dimension, so each staff record is stored as a
            ' column, with StaffCt as the fixed first dimension.
            ReDim StaffName(StaffCt, TeamCol)
            For y As Integer = 1 To MaxCt
                '名前
                CellData = Crt1.Cell("A1", 1, y).Value
                'データ無しならばデータ外
                If IsNothing(CellData) Then
                    ' A row whose index-1 cell is empty is skipped without using up a column, so
                    ' later records stay contiguous.
                    Continue For
                End If
                '取得データがあるならば
                ReDim Preserve StaffName(StaffCt, TeamCol)
                StaffName(1, TeamCol) = CellData.ToString

                'スタッフ登録枠まで番号を書き込み
                For z As Integer = 2 To StaffCt
                    ' Indices 2 through StaffCt of the same row are stored with spaces normalized,
                    ' while index 1 keeps the raw cell text.
                    StaffName(z, TeamCol) = SpaceCut(Crt1.Cell("A1", z, y).Str)
                Next
                TeamCol += 1
            Next
            ' The book is closed before Get_TeamID so that the Crt1 workbook is free again
            ' afterwards.
            Crt1.CloseBook(False)

            Get_TeamID(DBPath, StaffName)
        Else
            Crt1.CloseBook(False)
        End If
    End Sub

End Class
