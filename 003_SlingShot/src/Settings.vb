' Holds FTP connection settings (server, two directory and file-name pairs, credentials, SSL and
' passive flags, a report count, two initial folders) in Shared fields behind instance properties,
' so every Settings object reads and writes the same values. XmlSerializer round-trips those
' properties to FTPSetting.config in an FTP folder next to the executing assembly, and
' LoadFromXmlFile swaps Instance for the deserialized object. EncryptString and DecryptString run
' Rijndael with a key and IV derived from a password and salt, passing ciphertext as Base64.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Reflection
<Serializable()> _
Public Class Settings
    ''' <summary>
    ''' 設定ファイル名
    ''' </summary>
    Private Const SettingFileName As String = "FTPSetting.config"

    ''' <summary>
    ''' Shared storage: instance properties only forward to these, so all objects share one set of
    ''' values.
    ''' </summary>
    Private Shared _ServerAddress As String
    Private Shared _ServerDirectry0 As String
    Private Shared _ServerDirectry1 As String
    Private Shared _UserName As String
    Private Shared _ServerFileName0 As String
    Private Shared _ServerFileName1 As String
    Private Shared _ServerPassWord As String
    Private Shared _ftpSSL As Boolean
    Private Shared _InitialDir0 As String
    Private Shared _InitialDir1 As String
    Private Shared _ftpReports As Integer
    Private Shared _ftpPASV As Boolean

    ''' <summary>
    ''' インスタンス
    ''' </summary>
    <NonSerialized()>
    Private Shared _instance As Settings

    Public Property ServerAddress As String
        Get
            Return _ServerAddress
        End Get
        Set(value As String)
            _ServerAddress = value
        End Set
    End Property
    Public Property ServerDirectry0 As String
        Get
            Return _ServerDirectry0
        End Get
        Set(value As String)
            _ServerDirectry0 = value
        End Set
    End Property
    Public Property ServerDirectry1 As String
        Get
            Return _ServerDirectry1
        End Get
        Set(value As String)
            _ServerDirectry1 = value
        End Set
    End Property
    Public Property UserName As String
        Get
            Return _UserName
        End Get
        Set(value As String)
            _UserName = value
        End Set
    End Property
    Public Property ServerFileName0 As String
        Get
            Return _ServerFileName0
        End Get
        Set(value As String)
            _ServerFileName0 = value
        End Set
    End Property
    Public Property ServerFileName1 As String
        Get
            Return _ServerFileName1
        End Get
        Set(value As String)
            _ServerFileName1 = value
        End Set
    End Property
    Public Property ServerPassWord As String
        Get
            Return _ServerPassWord
        End Get
        Set(value As String)
            _ServerPassWord = value
        End Set
    End Property
    Public Property ftpPASV As Boolean
        Get
            Return _ftpPASV
        End Get
        Set(value As Boolean)
            _ftpPASV = value
        End Set
    End Property
    Public Property ftpSSL As Boolean
        Get
            Return _ftpSSL
        End Get
        Set(value As Boolean)
            _ftpSSL = value
        End Set
    End Property

    ''' <summary>
    ''' Because the fields are Shared, any New Settings(), including the one XmlSerializer makes
    ''' while deserializing or the first Instance access, resets every current value to empty, False
    ''' or 0.
    ''' </summary>
    Public Sub New()
        _ServerAddress = ""
        _ServerDirectry0 = ""
        _ServerDirectry1 = ""
        _UserName = ""
        _ServerFileName0 = ""
        _ServerFileName1 = ""
        _ServerPassWord = ""
        _ftpSSL = False
        _InitialDir0 = ""
        _InitialDir1 = ""
        _ftpReports = 0
        _ftpPASV = False
    End Sub

    Public Property ftpReports As Integer
        Get
            Return _ftpReports
        End Get
        Set(value As Integer)
            _ftpReports = value
        End Set
    End Property
    Public Property InitialDir0 As String
        Get
            Return _InitialDir0
        End Get
        Set(value As String)
            _InitialDir0 = value
        End Set
    End Property
    Public Property InitialDir1 As String
        Get
            Return _InitialDir1
        End Get
        Set(value As String)
            _InitialDir1 = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the serializer from treating Instance as a setting to write or read.
    ''' </summary>
    <XmlIgnore()>
    Public Shared Property Instance() As Settings
        Get
            ' Created on first access, which also resets the shared fields through the
            ' constructor.
            If _instance Is Nothing Then
                _instance = New Settings()
            End If
            Return Settings._instance
        End Get
        Set(ByVal value As Settings)
            Settings._instance = value
        End Set
    End Property

    ''' <summary>
    ''' デシリアライズして値を取り込む
    ''' </summary>
    Public Shared Sub LoadFromXmlFile()
        ' If the file or FTP folder is missing, the StreamReader constructor throws before the
        ' Try, and Instance stays as it was.
        Dim filePath As String = GetSettingPath()
        Dim sr As StreamReader = New StreamReader(filePath, New UTF8Encoding(False))
        Dim obj As Object = Nothing
        Try
            Dim s As XmlSerializer = New XmlSerializer(GetType(Settings))
            obj = s.Deserialize(sr)
        Finally
            sr.Close()
        End Try
        ' Deserialize already wrote the file's values into the shared fields through the setters;
        ' properties absent from the file keep the constructor defaults.
        Instance = DirectCast(obj, Settings)
    End Sub

    ''' <summary>
    ''' シリアライズして自身を保存する
    ''' </summary>
    Public Shared Sub SaveToXmlFile()
        '保存先ファイルパス
        Dim filePath As String = GetSettingPath()
        '自らをシリアル化して設定ファイルに保存する
        Dim sw As StreamWriter = New StreamWriter(filePath, False, New UTF8Encoding(False))
        ' The FTP folder must already exist; the writer is created with append False, so the file
        ' is overwritten, and UTF8Encoding(False) writes no BOM.
        Try
            Dim s As XmlSerializer = New XmlSerializer(GetType(Settings))
            ' Serializing Instance reads the shared fields, so the file holds the current values
            ' whichever object last set them.
            s.Serialize(sw, Instance)
        Finally
            sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 設定Xmlファイルの場所を取得する
    ''' </summary>
    Public Shared Function GetSettingPath() As String
        '設定ファイルのパスを取得する
        'EXEファイルが存在するディレクトリを取得する
        Dim directoryPath As String = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)

        ' The result is <exe folder>\FTP\FTPSetting.config.
        Dim AppDataPath As String
        AppDataPath = System.IO.Path.Combine(directoryPath, "FTP")
        '次に、ファイル設定パスを格納する
        Return System.IO.Path.Combine(AppDataPath, SettingFileName)
    End Function

    ''' <summary>
    ''' 文字列を暗号化する
    ''' </summary>
    ''' <param name="sourceString">暗号化する文字列</param>
    ''' <param name="password">共通鍵 文字列</param>
    ''' <returns>暗号化された文字列</returns>
    Public Shared Function EncryptString _
    (ByVal sourceString As String, ByVal password As String, ByVal Saltstr As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()

        'パスワードから共通鍵と初期化ベクタを作成
        Dim key, iv As Byte()
        ' With RijndaelManaged defaults of 256-bit key and 128-bit block, this yields a 32-byte
        ' key and a 16-byte IV. The same password and salt always give the same key and IV, which
        ' is what lets DecryptString reverse the result. Rfc2898DeriveBytes rejects a salt shorter
        ' than 8 bytes.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv, Saltstr)
        rijndael.Key = key
        ' Default CBC mode with PKCS7 padding: a 3-byte UTF-8 string pads to one 16-byte block,
        ' which Base64 turns into 24 characters.
        rijndael.IV = iv

        '文字列をバイト型配列に変換する
        Dim strBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '対称暗号化オブジェクトの作成
        Dim encryptor As ICryptoTransform = rijndael.CreateEncryptor()
        'バイト型配列を暗号化する
        'http://msdn.microsoft.com/ja-jp/library/dtb69x08.aspx
        Dim encBytes As Byte() = encryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
        '閉じる
        encryptor.Dispose()

        '暗号化されたものを文字列に変換
        Return System.Convert.ToBase64String(encBytes)
    End Function

    ''' <summary>
    ''' 暗号化された文字列を復号化する
    ''' </summary>
    ''' <param name="sourceString">暗号化された文字列</param>
    ''' <param name="password">共通鍵 文字列</param>
    ''' <returns>復号化された文字列</returns>
    Public Shared Function DecryptString _
    (ByVal sourceString As String, ByVal password As String, ByVal str_Salt As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()

        'パスワードから共通鍵と初期化ベクタを作成
        Dim key, iv As Byte()
        ' The password and salt must match those given to EncryptString, or a different key and IV
        ' are derived.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv, str_Salt)
        rijndael.Key = key
        rijndael.IV = iv

        '文字列をバイト型配列に戻す
        Dim byteStr As Byte() = System.Convert.FromBase64String(sourceString)

        ' Input that is not valid Base64 has already thrown FormatException in FromBase64String
        ' above.
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor()
        ' With a wrong key or IV, the padding check here can throw CryptographicException instead
        ' of returning text.
        Dim decBytes As Byte() = decryptor.TransformFinalBlock(byteStr, 0, byteStr.Length)
        ' Disposing the transform releases its resources; the RijndaelManaged object itself is
        ' left to the garbage collector.
        decryptor.Dispose()

        'バイト型配列を文字列に変換
        Return System.Text.Encoding.UTF8.GetString(decBytes)
    End Function

    'パスワードから共通鍵と初期化ベクタを求める
    Private Shared Sub GenerateKeyFromPassword _
        (ByVal password As String, ByVal keySize As Integer, _
            ByRef key As Byte(), ByVal blockSize As Integer, _
                ByRef iv As Byte(), ByVal Saltstr As String)
        'Saltを決める
        Dim bytesSalt As Byte() = System.Text.Encoding.UTF8.GetBytes(Saltstr)
        'Rfc2898DeriveBytesオブジェクトを作成する
        Dim deriveBytes As New Rfc2898DeriveBytes(password, bytesSalt)
        'ハッシュを求める回数を指定する
        deriveBytes.IterationCount = 1000
        '共通鍵と初期化ベクタを生成する
        key = deriveBytes.GetBytes(keySize \ 8)
        ' After 1000 iterations, successive GetBytes calls continue the same stream, so the IV is
        ' the 16 bytes after the key. The key-then-IV order must stay the same for encryption and
        ' decryption to agree.
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub

    End Class
