' Loads an icon at 16 or 32 pixels from the resources of an executable or DLL through Win32 calls.
' GetIconImageFromDLL calls MyExtractIcon, which maps the caller's index to a group-icon resource.
' It does this either by enumerating group-icon names with MyEnumResNameProc or by reading a
' negative value as an ID, then lets user32 pick the best-sized image and builds a native icon
' handle from it. The callback and MyExtractIcon share one MyExtractIconData object, passed
' through a GCHandle as the lParam value. GetIconImageFromDLL then copies the handle into a
' managed Icon and destroys the native one.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

Module IconModule

    Public Const LR_DEFAULTCOLOR As Integer = &H0
    Public Const LR_MONOCHROME As Integer = &H1
    Public Const DONT_RESOLVE_DLL_REFERENCES As Integer = &H1
    Public Const LOAD_LIBRARY_AS_DATAFILE As Integer = &H2
    Public Const LOAD_WITH_ALTERED_SEARCH_PATH As Integer = &H8
    Public Const LOAD_IGNORE_CODE_AUTHZ_LEVEL As Integer = &H10

    Public Const RT_CURSOR As Integer = 1 '/* hardware-dependent cursor resource */
    Public Const RT_BITMAP As Integer = 2 '/* bitmap resource */
    Public Const RT_ICON As Integer = 3 '/* hardware-dependent icon resource */
    Public Const RT_MENU As Integer = 4 '/* menu resource */
    Public Const RT_DIALOG As Integer = 5 '/* dialog box */
    Public Const RT_STRING As Integer = 6 '/* string-table entry */
    Public Const RT_FONTDIR As Integer = 7 '/* font-directory resource */
    Public Const RT_FONT As Integer = 8 '/* font resource */
    Public Const RT_ACCELERATOR As Integer = 9 '/* accelerator table */
    Public Const RT_RCDATA As Integer = 10 '/* application-defined resource (raw data) */
    Public Const RT_MESSAGETABLE As Integer = 11 '/* message-table entry */

    Public Const RT_GROUP_CURSOR As Integer = 12
    ''' <summary>
    ''' Equals 14, the group-icon type. Group types sit 11 above their single-image types, just as
    ''' RT_GROUP_CURSOR 12 sits above RT_CURSOR 1.
    ''' </summary>
    Public Const RT_GROUP_ICON As Integer = RT_ICON + 11
    Public Const RT_VERSION As Integer = 16 '/* version resource */
    Public Const RT_DLGINCLUDE As Integer = 17 '/* allows Microsoft Visual C++ (TM) to use a text editor to change resources included by using the directive in RC files. */
    Public Const RT_PLUGPLAY As Integer = 19 '/* plug and play resource, Windows 95 and above. */
    Public Const RT_VXD As Integer = 20 '/* VXD, Windows 95 and above. */
    Public Const RT_ANICURSOR As Integer = 21 '/* animated cursor */
    Public Const RT_ANIICON As Integer = 22 '/* animated icon */

    Public Const RT_HTML As Integer = 23
    Public Const RT_MANIFEST As Integer = 24

    ''' <summary>
    ''' Declare statements marshal String arguments as ANSI, which matches the A-suffixed entry
    ''' points they alias.
    ''' </summary>
    Public Declare Function LoadLibraryEx Lib "kernel32.dll" Alias "LoadLibraryExA" (ByVal lpLibFileName As String, ByVal hFile As IntPtr, ByVal dwFlags As Integer) As IntPtr
    Public Declare Function FreeLibrary Lib "kernel32.dll" (ByVal hModule As IntPtr) As Boolean
    Public Declare Function EnumResourceNames Lib "kernel32.dll" Alias "EnumResourceNamesA" (ByVal hModule As IntPtr, ByVal lpszType As IntPtr, ByVal lpEnumFunc As EnumResNameProc, ByVal lParam As IntPtr) As Boolean
    Public Declare Function FindResource Lib "kernel32.dll" Alias "FindResourceA" (ByVal hModule As IntPtr, ByVal lpName As IntPtr, ByVal lpType As IntPtr) As IntPtr
    ''' <summary>
    ''' FindResource has two forms: the IntPtr form passes an integer ID in the pointer slot, and
    ''' the String form passes a resource name.
    ''' </summary>
    Public Declare Function FindResource Lib "kernel32.dll" Alias "FindResourceA" (ByVal hModule As IntPtr, ByVal lpName As String, ByVal lpType As IntPtr) As IntPtr
    Public Declare Function LoadResource Lib "kernel32.dll" (ByVal hModule As IntPtr, ByVal hResInfo As IntPtr) As IntPtr
    Public Declare Function LockResource Lib "kernel32.dll" (ByVal hResData As IntPtr) As IntPtr
    Public Declare Function SizeofResource Lib "kernel32.dll" (ByVal hModule As IntPtr, ByVal hResInfo As IntPtr) As Integer
    Public Declare Function LookupIconIdFromDirectoryEx Lib "user32.dll" (ByVal pResBits As IntPtr, ByVal fIcon As Integer, ByVal cxDesired As Integer, ByVal cyDesired As Integer, ByVal Flags As Integer) As Integer
    Public Declare Function CreateIconFromResource Lib "user32.dll" (ByVal pResBits As IntPtr, ByVal dwResSize As Integer, ByVal fIcon As Integer, ByVal dwVer As Integer) As IntPtr

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    Public Delegate Function EnumResNameProc(ByVal hInst As IntPtr, ByVal lpszType As IntPtr, ByVal lpszName As IntPtr, ByVal lParam As IntPtr) As Boolean

    ''' <summary>
    ''' Holds the state shared by MyExtractIcon and MyEnumResNameProc. Index is the wanted position
    ''' and NowPos is the number of names skipped so far; the result is either ID (when IsID is
    ''' True) or Name.
    ''' </summary>
    Public Class MyExtractIconData
        Public Index As Integer
        Public NowPos As Integer
        Public Found As Boolean
        Public IsID As Boolean
        Public ID As UInteger
        Public Name As String
    End Class

    ''' <summary>
    ''' Called once per group-icon name, in enumeration order. It recovers the shared
    ''' MyExtractIconData from lParam and returns False to stop the enumeration as soon as NowPos
    ''' equals Index. For Index 2, the first two calls only advance NowPos to 2, and the third
    ''' records the name.
    ''' </summary>
    Public Function MyEnumResNameProc(ByVal hInst As IntPtr, ByVal lpszType As IntPtr, ByVal lpszName As IntPtr, ByVal lParam As IntPtr) As Boolean
        Dim ptr = GCHandle.FromIntPtr(lParam)
        Dim d = CType(ptr.Target, MyExtractIconData)

        '１つ目の引数(id),IDになります。
        '２つ目の引数(type)は定数リソースタイプになります。

        If d.NowPos = d.Index Then
            '取得する番号(index)と現在の項目番号が等しい場合取得開始
            d.Found = True
            ' A name pointer whose high 16 bits are zero carries an integer ID in its low word
            ' instead of a string address, following the Win32 resource-name convention.
            d.IsID = (lpszName.ToInt32 And &HFFFF0000) = 0
            If Not d.IsID Then
                d.Name = Marshal.PtrToStringAnsi(lpszName)
            Else
                d.ID = CUInt(lpszName.ToInt32 And &HFFFF)
            End If
            Return False
        End If

        d.NowPos += 1
        Return True
    End Function

    Public Function MyExtractIcon(ByVal PathName As String, ByVal IndexOrID As Integer, ByVal SmallIcon As Boolean) As IntPtr
        Dim hInst = LoadLibraryEx(PathName, CType(Nothing, IntPtr), LOAD_LIBRARY_AS_DATAFILE Or LOAD_WITH_ALTERED_SEARCH_PATH)
        ' This local constant has the same value, 14, as the module-level one.
        Const RT_GROUP_ICON As Integer = RT_ICON + 11
        If hInst = CType(Nothing, IntPtr) Then Return CType(Nothing, IntPtr)

        Dim hRes As IntPtr
        Dim hData As IntPtr

        Dim d As New MyExtractIconData()
        ' A negative argument skips enumeration and is taken as an ID: -1 gives ID 0 and -5 gives
        ' ID 4.
        If IndexOrID < 0 Then
            '負のindexはresource idを表す
            d.IsID = True
            d.ID = CUInt(-(IndexOrID + 1))
            d.Found = True
        Else
            d.Index = IndexOrID
            d.NowPos = 0
            d.Found = False

            ' The GCHandle keeps d reachable for the callback and turns it into the lParam
            ' pointer; it is freed once the synchronous enumeration returns. d.Found, not the
            ' call's return value, tells whether the index existed.
            Dim ptr = GCHandle.Alloc(d)
            EnumResourceNames(hInst, CType(RT_GROUP_ICON, IntPtr), AddressOf MyEnumResNameProc, GCHandle.ToIntPtr(ptr))
            ptr.Free()

            If Not d.Found Then
                'not found
                FreeLibrary(hInst)
                Return CType(Nothing, IntPtr)
            End If
        End If

        If d.IsID Then
            hRes = FindResource(hInst, CType(d.ID, IntPtr), CType(RT_GROUP_ICON, IntPtr))
        Else
            hRes = FindResource(hInst, d.Name, CType(RT_GROUP_ICON, IntPtr))
        End If

        If hRes <> CType(Nothing, IntPtr) Then
            hData = LockResource(LoadResource(hInst, hRes))
            '適当なサイズを探す
            d.ID = CUInt(LookupIconIdFromDirectoryEx(hData, CInt(True), If(SmallIcon, 16, 32), If(SmallIcon, 16, 32), LR_DEFAULTCOLOR))
            ' A zero ID, like a failed FindResource, leaves the implicit result MyExtractIcon at
            ' IntPtr.Zero, which is the failure value the caller checks.
            If d.ID <> 0 Then
                hRes = FindResource(hInst, CType(d.ID, IntPtr), CType(RT_ICON, IntPtr))
                MyExtractIcon = CreateIconFromResource(LockResource(LoadResource(hInst, hRes)), SizeofResource(hInst, hRes), 1, &H30000)
            End If
        End If

        ' The module is released on every return path reached after it loaded.
        FreeLibrary(hInst)
        Return MyExtractIcon
    End Function

    ''' <summary>
    ''' An empty or missing path falls back to shell32.dll. A Nothing result means the module did
    ''' not load, the index or ID has no group icon, or no icon could be built from it.
    ''' </summary>
    Public Function GetIconImageFromDLL(ByVal PathName As String, ByVal IndexOrID As Integer, Optional ByVal SmallIcon As Boolean = False) As Icon
        If PathName Is Nothing OrElse PathName = "" Then
            '規定値
            PathName = "shell32.dll"
        End If

        Dim h = MyExtractIcon(PathName, IndexOrID, SmallIcon)

        If h = CType(Nothing, IntPtr) Then Return CType(Nothing, Icon)

        ' Icon.FromHandle does not take ownership of the handle. The clone gives the Icon its own
        ' copy, so the native handle can be destroyed right afterwards.
        Dim result = CType(Icon.FromHandle(h).Clone(), Icon)
        DestroyIcon(h)
        Return result
    End Function
End Module
