' Declares the state of the program's main Windows Forms window as fields only, with no methods.
' It holds a threading timer and unsized arrays of labels, combo boxes, picture boxes and buttons.
' It also fixes the names of several Excel workbooks and log files, and an OLE DB provider prefix
' plus an absolute Access database path. Three user32 entry points and four public events complete
' it, along with the individually named designer controls that the arrays can be filled from.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Threading
Imports CustomButton
Imports System.IO.Compression
Imports System.Drawing.Printing
Imports ExcelCreator
Imports CharConvSpl.cls_CharConvSpl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A System.Threading.Timer raises its callback on a thread-pool thread, not the UI thread, so
    ''' any callback that touches these controls must marshal through Invoke or BeginInvoke.
    ''' </summary>
    Private mTimer As System.Threading.Timer
    Private posBatt() As Point     'Position of Batter Name
    Private RList As Point

    '----2.4.3.0-----
    Private StartTime As DateTime '新しく追加
    ''' <summary>
    ''' These control arrays are declared without bounds, so each stays Nothing until sized with
    ''' ReDim or New; indexing one earlier throws NullReferenceException.
    ''' </summary>
    Private PointL(,) As Label
    Private TlPoint() As Label
    Private PlayerC(,) As ComboBox
    Private PositionT(,) As ComboBox
    Private TeamC() As ComboBox
    Private Batter() As Label
    Private Runner(,) As Label
    Private PictBatter() As PictureBox
    Private PictRunner(,) As PictureBox
    Private UNCombo(,) As ComboBox
    Private OrderLabel(,) As Label
    Private UserButton() As Button
    Private CmdButton() As Button
    Private DummyButton() As Button

    '----ビルド13,15,17のコード　No  
    Private Const CodeFile As String = "FunctionCode.xls"
    '----Excel2010

    Private Const ConnName As String = "FXConnection"

    '-----2024/02/15　ファイル名をSlingShotTemplate.xlsに変更
    Private Const DataExcel As String = "SlingShotTemplate.xls"
    '-----END--------------------------------------------------
    Private Const GameReports As String = "GameReports.xls"

    Private Const PlayByPlayFile As String = "PlayByPlay.xls"

    Private Const pbpStartRow As Integer = 3



    '------------Click Log-----------
    Private Const ClickLog As String = "ClickLog.xls"

    '---Setting Data File
    Private Const TableData As String = "TableData.xls"
    ''' <summary>
    ''' StartFile and LogFile carry no extension, unlike the .xls names around them.
    ''' </summary>
    Private Const StartFile As String = "StartData"
    Private Const TempFile0 As String = "Temporary.xls"

    Private Const LogFile As String = "SSLog"

    '----------------Access Connect Setup Apr05,2019     
    '(Original Mail No.14587)Caster変更  2020/08/26
    Private Const DataPath As String = "C:\Windmill2\DB\Zcx.mdb"
    Private Const HelpFile As String = "SlingShotManual.pdf"

    ''' <summary>
    ''' The prefix ends at "Data Source=", so a full connection string is formed by appending a
    ''' path; for example, ConnStr &amp; DataPath gives "Provider=Microsoft.Jet.OLEDB.4.0;Data
    ''' Source=C:\Windmill2\DB\Zcx.mdb". The Jet 4.0 provider exists only as a 32-bit component, so
    ''' the process must run as 32-bit to open it.
    ''' </summary>
    Private Const ConnStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

    '----------For Windmill3
    Public Const SerialID As Integer = 3

    '-----Log----

    '-----Batting---
    '---PName: 表示用　PlayerName[][rtn] = Sheet=Team [i=postion]


    Private LeftHand() As CheckBox

    '===========For Job Processing 27 Feb 2019No.1321
    Private Interval0 As TimeSpan


    '-------------------PlayByPlay Macro Running-----

    '------For Click Reading----------------- Jan 13,2021

    '-------Cursor Control-----------------------------
    'ClickMode処理用
    Private Const CursorOffset As Integer = 2

    '--------Changing Mode When released ChangeButton

    Public objXlApp As Object

    ''' <summary>
    ''' The Alias binds the ANSI entry point. SendNotifyMessage returns at once when the target
    ''' window belongs to another thread, instead of waiting for the message to be handled.
    ''' </summary>
    Private Declare Function SendNotifyMessage Lib "user32" Alias "SendNotifyMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer

    ''' <summary>
    ''' SetLastError lets Marshal.GetLastWin32Error read the failure reason after a call that
    ''' returns IntPtr.Zero.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="LoadImage", SetLastError:=True)>
    Private Shared Function LoadImage(ByVal hInst As IntPtr, ByVal lpszName As String, ByVal uType As UInteger, ByVal cxDesired As Integer, ByVal cyDesired As Integer, ByVal fuLoad As UInteger) As IntPtr
    End Function

    '-----------------------
    Private Const HWND_BROADCAST As Long = &HFFFF  ' Windows機能を使用し、
    ''' <summary>
    ''' These are the Win32 values of HWND_BROADCAST and WM_SETTINGCHANGE; a message sent to that
    ''' handle goes to every top-level window.
    ''' </summary>
    Private Const WM_SETTINGCHANGE As Integer = &H1A

    ''' <summary>
    ''' FindWindow returns IntPtr.Zero when no top-level window matches, and passing Nothing for
    ''' either argument lets any class or title match. CharSet.Auto selects the Unicode entry point
    ''' on current Windows.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
    Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function
    '--------------------------

    '------------For Data Version    2014,1/15
    'Rev.1.2.1.8
    Private Const R2019 As Integer = 0
    Private Const R2020 As Integer = 1
    Private Const R2023 As Integer = 2
    Private Const R2024 As Integer = 4
    Private Const RuleVer As Integer = 7


    '------------- Inning Data -----2013,9/26

    '------------------------Wind Play Rule 2015.3.27



    '---------------FC Mode 2022/06/09 ----->FC障害はGroundRuleで装備 Jan 6.2024

    '----------FPを表示するイニング

    '------2013/03/18追加

    '------5,6,7,2013/01/26　追加    2014,3/17

    'イベント
    Private _errPos1 As String
    ''' <summary>
    ''' Each event is typed by its own delegate, so handlers must match that delegate's signature.
    ''' RaiseEvent with no subscribers does nothing.
    ''' </summary>
    Public Event PutOutChanged As PutOutChangedEventHandler
    Public Event AssistChanged As AssistChangedEventHandler
    Public Event fcPosChanged As fcPosChangedEventHandler
    Public Event hitChanged As hitChangedEventHandler

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves any Handles-clause
    ''' handlers from the old instance to the new one. Friend access makes the fields reachable from
    ''' anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents ComboBox00 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox09 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox08 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox07 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox06 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox05 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox04 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox03 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox02 As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two team combo boxes and the two check boxes below come in 0 and 1 pairs, matching the 0
    ''' and 1 suffixes of the per-row combo box names above.
    ''' </summary>
    Friend WithEvents TeamCombo0 As System.Windows.Forms.ComboBox
    Friend WithEvents TeamCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox0 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents MnuFile As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A single ToolTip component can hold the hint text for any number of the controls on this
    ''' form.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip

End Class
