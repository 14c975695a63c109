Option Compare Text
''' <summary>
''' Issues, stores and verifies a text licence file whose keys are tied to the file's own
''' timestamps. CreateLicenceFile writes the machine and user details and a generated registration
''' number, pins the file's creation time to a first-run time kept in the registry, and appends a
''' serial key. CheckLicence later decodes the registration number with GetRegNo and GetSerNo,
''' recovers the serial from the creation time, and passes the licence-key line to CheckKeyStr for a
''' trial or key result. LicenceMove copies a licence to a new path, keeping or rebuilding the
''' timestamp-based keys, and leaves a forwarding stub at the old path.
''' </summary>
Module Licence

    ''' <summary>
    ''' Length of the trial period in days, added to the licence file's creation time by
    ''' CheckKeyStr.
    ''' </summary>
    Public Const TrialLimits As Double = 30
    Public Const LicenceSys As String = "WMSLicence.txt"
    ''' <summary>
    ''' Target path for CreateLicenceFile; it must be set before that call, because an empty path
    ''' makes the StreamWriter constructor throw.
    ''' </summary>
    Public LicenceFile As String = ""
    ''' <summary>
    ''' A 32-character alphabet used as base-32 digits: a character's position is its digit value (0
    ''' to 31).
    ''' </summary>
    Private Const PassWordChars0 As String = "QAZ8WSXE6DC2RF9VT4GB7YHN5UJM3KLP"
    ''' <summary>
    ''' Alphabets indexed by "kind"; the decoders try each in turn, and only one is defined here.
    ''' </summary>
    Private PasswordStrings() As String = {PassWordChars0}
    '1789 2021/01/22 ライセンスファイル作成仕様変更
    Public Sub CreateLicenceFile()
        ' Filled ByRef by GeneratePassWord with the 60-bit value of the registration number; it
        ' becomes the secret XORed into the serial key.
        Dim lngSerialNo As Long = 0

        Dim Wfs As New System.IO.StreamWriter(LicenceFile, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Wfs.WriteLine("製品名:" & My.Application.Info.ProductName)
        Wfs.WriteLine("コンピュータ名:" & Environment.MachineName)
        Wfs.WriteLine("ユーザー名:" & Environment.UserName)
        Wfs.WriteLine("登録番号:" & GeneratePassWord(lngSerialNo))
        Wfs.Close()
        Dim Wdt As DateTime = Now
        Dim WsKey As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & My.Application.Info.ProductName & "\License"
        ' A missing key or value yields Nothing, which equals "" in VB, so the first run on a
        ' machine stores the current time and later runs reuse it; recreating the file does not
        ' restart the trial.
        Dim Wstr As String = Microsoft.Win32.Registry.GetValue(WsKey, "Trial", "")
        If "" = Wstr Then
            Wstr = Wdt.ToBinary.ToString("X")
            Microsoft.Win32.Registry.SetValue(WsKey, "Trial", Wstr)
        End If
        ' Round-trips the stored hex back to a DateTime so the file gets the first-run time rather
        ' than Now.
        Wdt = Date.FromBinary(Convert.ToInt64(Wstr, 16))
        System.IO.File.SetCreationTime(LicenceFile, Wdt)
        System.IO.File.SetLastWriteTime(LicenceFile, Wdt)     'ファイルシステムが作成日時を持たない場合（Linux）は最終更新日時が作成日時として読まれる
        ' Reads the creation time back instead of using Wdt, so the key is built from whatever
        ' value the file system actually stored; CheckLicence reads it the same way.
        Wdt = System.IO.File.GetCreationTime(LicenceFile)
        Wfs = New System.IO.StreamWriter(LicenceFile, True, System.Text.Encoding.GetEncoding("shift_jis"))
        ' The serial key is creation time XOR serial number in hex; CheckLicence XORs it with the
        ' creation time again, and a changed creation time gives a different serial number.
        Wfs.WriteLine("シリアルキー:" & (Wdt.ToBinary Xor lngSerialNo).ToString("X"))
        Wfs.Close()
        ' Appending moved the last-write time, so it is reset; CheckKeyStr builds the licence key
        ' from this timestamp.
        System.IO.File.SetLastWriteTime(LicenceFile, Wdt)
        Dim Wat As System.IO.FileAttributes = System.IO.File.GetAttributes(LicenceFile)
        Wat = Wat Or System.IO.FileAttributes.ReadOnly
        ' Marks the file read-only; LicenceMove clears this flag before it rewrites either file.
        System.IO.File.SetAttributes(LicenceFile, Wat)
    End Sub
    '1789 2021/01/22 ライセンスファイル作成仕様変更
    '32文字置換
    Private Function GeneratePassWord(ByRef SerialNo As Long) As String
        Dim strPass As String = ""
        Dim rndObj As New Random
        Dim intHashCode As Integer = 0
        ' A random value in [2^28, 2^30) fits exactly in six base-32 digits (30 bits), and its top
        ' digit is never zero, so a decoded registration number is never 0.
        Dim intSet As Integer = rndObj.Next(2 ^ 28, 2 ^ 30)
        ' Prepends digits from least to most significant and inserts dashes, giving d5-d4d3d2d1-d0
        ' (8 characters).
        For icnt As Integer = 0 To 5
            If 1 = icnt OrElse 5 = icnt Then
                strPass = "-" & strPass
            End If
            strPass = PasswordStrings(0).Substring(intSet Mod 32, 1) & strPass
            intHashCode += intSet Mod 32
            intSet = intSet \ 32
        Next

        For i As Integer = 0 To 1
            ' Each pass puts one random character in front and one at the end; every digit is
            ' added to the checksum.
            Dim intInx As Integer = rndObj.Next(0, PasswordStrings(0).Length)
            intHashCode += intInx
            strPass = PasswordStrings(0).Substring(intInx, 1) & strPass
            intInx = rndObj.Next(0, PasswordStrings(0).Length)
            If 1 = i Then
                ' Keeps only bits 3 and 4 and forces the low bits to 011, so the final appended
                ' character is one of digits 3, 11, 19 or 27.
                intInx = ((intInx And 24) Or 3) And 31
            End If
            intHashCode += intInx
            strPass += PasswordStrings(0).Substring(intInx, 1)
        Next

        ' The check character is the digit sum mod 32 and goes first; its complement (XOR 31) goes
        ' last. Example: sum 70 gives 6 at the front and 25 at the end.
        intHashCode = intHashCode And 31
        strPass = PasswordStrings(0).Substring(intHashCode, 1) & strPass
        intHashCode = intHashCode Xor 31
        strPass += PasswordStrings(0).Substring(intHashCode, 1)

        SerialNo = 0
        ' Reads the 12 non-dash characters as one base-32 number (60 bits), which fits in a Long.
        For Wcnt As Integer = 0 To strPass.Length - 1
            If "-" = strPass.Substring(Wcnt, 1) Then
            Else
                SerialNo *= 32
                SerialNo += PasswordStrings(0).IndexOf(strPass.Substring(Wcnt, 1))
            End If
        Next
        Return strPass
    End Function
    ''' <summary>
    ''' Returns 0 when the licence key matches, 1 for an expired trial, 2 for a running trial, 3
    ''' when a shared licence is in trial, and -1 for any malformed or mismatched file.
    ''' </summary>
    Public Function CheckLicence(ByVal LicencePath As String, ByVal Mode As Integer) As Integer
        Dim rstr() As String = System.IO.File.ReadAllLines(LicencePath, System.Text.Encoding.GetEncoding("shift_jis"))
        If 0 = rstr.Count Then
            Return -1
        End If
        ' Only Mode 0 follows a "共用元:" redirect; the recursive call passes -1, so a shared file's
        ' own redirect line is ignored and chains cannot loop.
        If 0 = Mode Then
            For icnt As Integer = rstr.GetLowerBound(0) To rstr.GetUpperBound(0)
                If 0 = rstr(icnt).Trim.IndexOf("共用元:") Then
                    Dim WstrLict As String = rstr(icnt).Replace("共用元:", "").Trim
                    ' Comparing the Boolean to 0 is True when the file does not exist.
                    If "" = WstrLict OrElse 0 = System.IO.File.Exists(WstrLict) Then
                        Return -1
                    Else
                        Dim intRet As Integer = CheckLicence(WstrLict, -1)
                        Select Case intRet
                            Case 1, 2
                                '共用フォルダーのライセンスファイルはシリアルキー・ライセンスキー無しでも実行可能
                                Return 3
                            Case Else
                                Return intRet
                        End Select
                    End If
                End If
            Next
        End If
        Dim intRegNo As Integer = 0
        Dim lngSerNo As Long = 0
        Dim lngSerialKey As Long = 0
        Dim strKeyStr As String = ""
        For icnt As Integer = rstr.GetLowerBound(0) To rstr.GetUpperBound(0)
            If 0 = rstr(icnt).Trim.IndexOf("登録番号:") Then
                ' A second registration-number line after a valid first one makes the file
                ' invalid; the same holds for the serial and licence-key lines below.
                If 0 <> intRegNo Then
                    Return -1
                End If
                rstr(icnt) = rstr(icnt).Replace("登録番号:", "").Trim
                ' 14 characters with dashes and 12 without match the layout GeneratePassWord
                ' produces.
                If 14 <> rstr(icnt).Length Then
                    Return -1
                End If
                rstr(icnt) = rstr(icnt).Replace("-", "").Trim
                If 12 <> rstr(icnt).Length Then
                    Return -1
                End If
                Dim intKind As Integer = 0  '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
                '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
                For intKind = PasswordStrings.GetLowerBound(0) To PasswordStrings.GetUpperBound(0)
                    ' If no alphabet decodes, the loop ends with intKind past the upper bound, but
                    ' the zero check below returns before intKind is used.
                    intRegNo = GetRegNo(intKind, rstr(icnt))
                    If 0 <> intRegNo Then Exit For
                Next
                '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
                If 0 = intRegNo Then Return -1
                lngSerNo = GetSerNo(intKind, rstr(icnt))   '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
            ElseIf 0 = rstr(icnt).Trim.IndexOf("シリアルキー:") Then
                If 0 <> lngSerialKey Then
                    Return -1
                End If
                rstr(icnt) = rstr(icnt).Replace("シリアルキー:", "").Trim
                ' Up to 16 hex digits (a full Long). IsHexCode accepts uppercase A-F only, because
                ' Regex ignores Option Compare Text.
                If 16 < rstr(icnt).Length OrElse 0 = rstr(icnt).Length OrElse IsHexCode(rstr(icnt)) = 0 Then
                    Return -1
                End If
                ' XOR with the creation time undoes the XOR in CreateLicenceFile, so this equals
                ' the serial number only while the creation time is unchanged.
                lngSerialKey = (System.IO.File.GetCreationTime(LicencePath).ToBinary Xor Convert.ToInt64(rstr(icnt), 16))
            ElseIf 0 = rstr(icnt).Trim.IndexOf("ライセンスキー:") Then
                If 0 < strKeyStr.Length Then
                    Return -1
                End If
                strKeyStr = rstr(icnt).Replace("ライセンスキー:", "").Trim
            End If
        Next
        If 0 = intRegNo Then Return -1
        ' A missing serial-key line leaves 0 and fails here.
        If 0 = lngSerialKey OrElse lngSerialKey <> lngSerNo Then Return -1   '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
        Return CheckKeyStr(strKeyStr, intRegNo, LicencePath)
    End Function
    '1724 2020/12/04 ライセンスファイル対応
    'ライセンスキーチェック
    Private Function CheckKeyStr(ByVal strKey As String, ByVal intLicence As Integer, ByVal strLicencePath As String) As Integer
        ' With no licence key the result depends on the trial window. Example: created on the 1st,
        ' the call returns 2 until 30 days later and 1 after that.
        If 0 = strKey.Length Then
            Dim Wdt As Date = System.IO.File.GetCreationTime(strLicencePath)
            If Now > Wdt.AddDays(TrialLimits) Then
                Return 1
            End If
            Return 2
        Else
            Dim Wdt As Date = System.IO.File.GetLastWriteTime(strLicencePath)
            ' The expected key is last-write time plus registration number in hex; the comparison
            ' is case-insensitive under Option Compare Text.
            Dim lngLicence As Long = Wdt.ToBinary + intLicence
            If strKey = lngLicence.ToString("X") Then
                Return 0
            End If
            Return -1
        End If
    End Function
    Private Function GetRegNo(ByVal Index As Integer, ByVal RegStr As String) As Integer
        Dim wint As Integer = 0
        Dim wCode As Integer = 0
        ' Skips the two check characters; the checksum covers positions 1 to 10, and positions 3
        ' to 8 carry the six digits of the registration number.
        For wcnt As Integer = 1 To RegStr.Length - 2
            Dim wCodeX As Integer = PasswordStrings(Index).IndexOf(RegStr.Substring(wcnt, 1))
            If 0 > wCodeX Then
                ' Nothing converts to 0 for Integer, and callers treat 0 as "not decodable".
                Return Nothing
            End If
            wCode += wCodeX
            If 3 <= wcnt AndAlso 8 >= wcnt Then
                wint *= 32
                wint += wCodeX
            End If
        Next
        wCode = wCode And 31
        ' The string comparison here is case-insensitive, but IndexOf above is not, so lowercase
        ' characters have already failed.
        If RegStr.Substring(0, 1) <> PasswordStrings(Index).Substring(wCode, 1) Then Return Nothing
        wCode = wCode Xor 31
        If RegStr.Substring(RegStr.Length - 1, 1) <> PasswordStrings(Index).Substring(wCode, 1) Then Return Nothing
        Return wint
    End Function
    Private Function GetSerNo(ByVal Index As Integer, ByVal RegStr As String) As Long
        Dim wint As Long = 0
        ' Reads all 12 characters as base-32, matching the SerialNo loop in GeneratePassWord.
        For wcnt As Integer = 0 To RegStr.Length - 1
            Dim wCodeX As Long = PasswordStrings(Index).IndexOf(RegStr.Substring(wcnt, 1))
            If 0 > wCodeX Then
                Return Nothing
            End If
            wint *= 32
            wint += wCodeX
        Next
        ' Only the first/last complement pair is checked here; the full checksum is checked by
        ' GetRegNo.
        If (31 Xor PasswordStrings(Index).IndexOf(RegStr.Substring(RegStr.Length - 1, 1))) <> PasswordStrings(Index).IndexOf(RegStr.Substring(0, 1)) Then Return Nothing
        Return wint
    End Function
    Public Function IsHexCode(ByVal strHex As String) As Boolean
        Dim llng As Boolean = True
        ' An empty string gives True; CheckLicence rejects empty values separately.
        For wcnt As Integer = 0 To strHex.Length - 1
            llng = llng And (System.Text.RegularExpressions.Regex.IsMatch(strHex.Substring(wcnt, 1), "[0-9]") OrElse System.Text.RegularExpressions.Regex.IsMatch(strHex.Substring(wcnt, 1), "[A-F]"))
        Next
        Return llng
    End Function
    'v2.4.3.1 1772 2021/01/18 ライセンスファイル移動不具合再修正(事例1384-2)
    Public Function LicenceMove(ByVal SourcePath As String, ByVal DestinationPath As String, ByRef ErrMsg As String) As Boolean
        Try
            Dim fileAttrs As System.IO.FileAttributes = System.IO.File.GetAttributes(SourcePath)
            ' Clears read-only on both files so both can be overwritten.
            fileAttrs = fileAttrs And Not System.IO.FileAttributes.ReadOnly
            System.IO.File.SetAttributes(SourcePath, fileAttrs)
            If System.IO.File.Exists(DestinationPath) Then
                fileAttrs = System.IO.File.GetAttributes(DestinationPath)
                fileAttrs = fileAttrs And Not System.IO.FileAttributes.ReadOnly
                System.IO.File.SetAttributes(DestinationPath, fileAttrs)
            End If

            Dim Wdt As DateTime = System.IO.File.GetCreationTime(SourcePath)
            Dim Wdt2 As DateTime = System.IO.File.GetLastWriteTime(SourcePath)
            ' Labels are matched only at column 0 (no Trim as in CheckLicence); other lines are
            ' dropped.
            Dim Wstr() As String = System.IO.File.ReadAllLines(SourcePath, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim Awfs As New System.IO.StreamWriter(DestinationPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim SerialKey As String = ""
            Dim LicenceKey As String = ""
            Dim RegNo As String = ""
            ' Defaults to the bare label so the stub keeps a product line even when the source has
            ' none.
            Dim subject As String = "製品名:"
            Dim computerName As String = ""
            Dim intRegNo As Long = 0
            Dim lngSerNo As Long = 0
            For i As Integer = Wstr.GetLowerBound(0) To Wstr.GetUpperBound(0)
                If 0 = Wstr(i).IndexOf("製品名:") Then
                    subject = Wstr(i)
                    Awfs.WriteLine(Wstr(i))
                ElseIf 0 = Wstr(i).IndexOf("コンピュータ名:") Then
                    computerName = Wstr(i)
                    Awfs.WriteLine(Wstr(i))
                ElseIf 0 = Wstr(i).IndexOf("ユーザー名:") Then
                    Awfs.WriteLine(Wstr(i))
                ElseIf 0 = Wstr(i).IndexOf("登録番号:") Then
                    Awfs.WriteLine(Wstr(i))
                    RegNo = Wstr(i)
                    lngSerNo = GetSerNoA(Wstr(i).Replace("登録番号:", "").Replace("-", ""))     '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
                    intRegNo = GetRegNoA(Wstr(i).Replace("登録番号:", "").Replace("-", ""))
                ElseIf 0 = Wstr(i).IndexOf("シリアルキー:") Then
                    ' The key lines are held back until the destination's timestamps are known.
                    SerialKey = Wstr(i)
                ElseIf 0 = Wstr(i).IndexOf("ライセンスキー:") Then
                    LicenceKey = Wstr(i)
                End If
            Next
            '1801 2021/02/02 追加の口数の登録不具合(事例1436-1)
            Awfs.Close()
            ' Gives the destination the source's times so the existing keys stay valid there.
            System.IO.File.SetCreationTime(DestinationPath, Wdt)
            System.IO.File.SetLastWriteTime(DestinationPath, Wdt2)

            ' Rewrites the source as a stub with no keys, holding the move date and the
            ' destination path.
            Awfs = New System.IO.StreamWriter(SourcePath, False, System.Text.Encoding.GetEncoding("shift_jis"))
            Awfs.WriteLine(subject)
            Awfs.WriteLine(RegNo)
            Awfs.WriteLine(computerName)
            Awfs.WriteLine("移動日:" & Now.ToString("F"))
            Awfs.WriteLine("移動先:" & DestinationPath)
            Awfs.Close()
            ' If the file system kept the creation time exactly, the original key lines are still
            ' valid and are copied unchanged.
            If Wdt = System.IO.File.GetCreationTime(DestinationPath) Then
                Awfs = New System.IO.StreamWriter(DestinationPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                Awfs.WriteLine(SerialKey)
                Awfs.WriteLine(LicenceKey)
                Awfs.Close()
                System.IO.File.SetLastWriteTime(DestinationPath, Wdt2)
            Else
                ' Otherwise both keys are recomputed from the destination's stored times, using
                ' the same formulas as CreateLicenceFile and CheckKeyStr.
                Wdt = System.IO.File.GetCreationTime(DestinationPath)
                Wdt2 = System.IO.File.GetLastWriteTime(DestinationPath)
                Awfs = New System.IO.StreamWriter(DestinationPath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                Awfs.WriteLine("シリアルキー:" & (Wdt.ToBinary Xor lngSerNo).ToString("X"))                  '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
                Awfs.WriteLine("ライセンスキー:" & (Wdt2.ToBinary + intRegNo).ToString("X"))
                Awfs.Close()
                System.IO.File.SetLastWriteTime(DestinationPath, Wdt2)
            End If
            '1801 2021/02/02 追加の口数の登録不具合(事例1436-1)
            fileAttrs = System.IO.File.GetAttributes(DestinationPath)
            fileAttrs = fileAttrs Or System.IO.FileAttributes.ReadOnly
            System.IO.File.SetAttributes(DestinationPath, fileAttrs)
        Catch ex As Exception
            ' Any I/O failure is reported through ErrMsg; steps already done, such as rewriting
            ' the source, are not undone.
            ErrMsg = ex.Message
            Return False
        End Try
        Return True
    End Function
    '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
    Public Function GetRegNoA(ByVal RegStr As String) As Integer
        ' Returns the first nonzero decode across the alphabets, or 0 if none decodes.
        For kcnt As Integer = PasswordStrings.GetLowerBound(0) To PasswordStrings.GetUpperBound(0)
            Dim intRegNo As Integer = GetRegNo(kcnt, RegStr)
            If 0 <> intRegNo Then Return intRegNo
        Next
        Return 0
    End Function
    Public Function GetSerNoA(ByVal RegStr As String) As Long
        For kcnt As Integer = PasswordStrings.GetLowerBound(0) To PasswordStrings.GetUpperBound(0)
            Dim lngSerNo As Long = GetSerNo(kcnt, RegStr)
            If 0 <> lngSerNo Then Return lngSerNo
        Next
        Return 0
    End Function
    '1800 2021/02/02 起動時のライセンス補正(事例1415-6)
End Module
