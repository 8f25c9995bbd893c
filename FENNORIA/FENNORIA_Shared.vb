' Collects shared helpers for the FENNORIA program. It provides keystroke filters for decimal and
' hex entry, a start-of-edit handler for DataGridView check-box cells, per-user temp and
' application-data folders, and a set of registry-backed settings. Every setting lives under
' HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA in a per-topic subkey, and each
' setter writes the same value name its getter reads, so the registry is the only state these
' methods share. The registry getters swallow read errors and fall back to a fixed default, and
' the setters swallow write errors, so no call order is required and an unset value simply yields
' its default. The rest are stateless checks and conversions: directory size, version text,
' hex-pair decoding, IPv4 text validation and CAN field range checks.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection


''' <summary>
''' Holds only Shared members and no fields, so every helper is called on the class without creating
''' an instance.
''' </summary>
Public Class FENNORIA_Shared

    ''---------------------------------------------------------------------------------
    '　概要：１文字が10進数の数値ではない場合に、何もしない処理（ビープ時などに有効）
    '　備考：復帰は 0 を返す。
    ''---------------------------------------------------------------------------------
    Public Shared Function checkDecimalCharOrBackSpace(ByVal chr As Char) As Char
        Dim retChr As Char

        ' A character passes only when it is '0' through '9' or backspace (code 8); for example
        ' '7' returns '7', 'x' returns Chr(0) and backspace returns itself.
        If (chr < "0"c OrElse chr > "9"c) AndAlso (chr <> ChrW(8)) Then
            ' Keys.None is zero, so a rejected key comes back as Chr(0), and a caller tells
            ' rejection apart by comparing the result with Chr(0).
            retChr = ChrW(Keys.None)     'Chr(0)
        Else
            retChr = chr
        End If

        checkDecimalCharOrBackSpace = retChr
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：１文字が16進数の数値ではない場合に、何もしない処理（ビープ時などに有効）
    '　備考：復帰は 0 を返す。　大文字、小文字は問わない
    ''---------------------------------------------------------------------------------
    Public Shared Function checkHexCharOrBackSpace(ByVal chr As Char) As Char
        Dim retChr As Char
        ' Upper-casing before the test lets 'a' to 'f' pass, and the returned character is the
        ' upper-case form, so 'b' comes back as 'B'.
        chr = Convert.ToChar(chr.ToString.ToUpper())

        ' Accepts '0' to '9', 'A' to 'F' or backspace; anything else, such as 'G' or a space,
        ' falls through to Chr(0).
        If ((chr < "0"c OrElse chr > "9"c) AndAlso (chr < "A"c OrElse chr > "F"c)) AndAlso (chr <> ChrW(8)) Then
            retChr = ChrW(Keys.None)     'Chr(0)
        Else
            retChr = chr
        End If

        checkHexCharOrBackSpace = retChr
    End Function

    ''' <summary>
    ''' Under Mono a check box cell that becomes current without a click (at Rows.Add, or when the
    ''' grid gets focus) begins editing with False and writes it back when left. The edit starts
    ''' from the cell's own value, and is cancelled while the row being added holds no value yet.
    ''' </summary>
    Public Shared Sub beginCheckBoxEdit(ByVal dgv As DataGridView, ByVal e As DataGridViewCellCancelEventArgs)
        ' The row and column come straight from the event arguments, so this must be wired to an
        ' event that supplies the cell about to be edited, such as CellBeginEdit.
        Dim cell As DataGridViewCell = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)
        ' Cells of any other type are left alone, and their edit proceeds unchanged.
        If TypeOf cell Is DataGridViewCheckBoxCell Then
            If TypeOf cell.Value Is Boolean Then
                ' Seeding the editing value from the stored Boolean makes leaving the cell commit
                ' what it already held; for example, a True cell stays True.
                CType(cell, IDataGridViewEditingCell).EditingCellFormattedValue = cell.Value
            Else
                ' Nothing, DBNull or any other non-Boolean value cancels the edit, so nothing is
                ' committed to that cell.
                e.Cancel = True
            End If
        End If
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：AZ992の一時ファイル用ディレクトリ名の返却
    '　備考：Temporary InternetをTempに修正（2009/04/22）
    ''---------------------------------------------------------------------------------
    Public Shared Function getAZ992TempFolder() As String
        Try
            ' GetTempPath ends with a directory separator, so appending the folder name plus a
            ' trailing backslash yields a path that callers can append file names to directly.
            getAZ992TempFolder = System.IO.Path.GetTempPath + "AZ992temp\"
            ' The folder is created on demand, so the first call makes it and later calls only
            ' check that it exists.
            If Directory.Exists(getAZ992TempFolder) = False Then
                Directory.CreateDirectory(getAZ992TempFolder)
            End If

        Catch ex As Exception
            ' Any failure, for example no rights to create the folder, returns an empty string
            ' instead of throwing, so callers must treat "" as meaning no folder is available.
            getAZ992TempFolder = ""
            '作業ディレクトリの異常は無視
        End Try
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：AZ992のデータ格納用ディレクトリ名の返却
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getAZ992AppDataFolder() As String
        Try
            getAZ992AppDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            ' The separator is added only when it is missing, so the two fixed subfolders below
            ' are joined with exactly one backslash whatever form the system path takes.
            If getAZ992AppDataFolder.EndsWith("\") = False Then
                getAZ992AppDataFolder = getAZ992AppDataFolder & "\"
            End If

            getAZ992AppDataFolder = getAZ992AppDataFolder & "SYVAREL\FENNORIA\"
            ' CreateDirectory builds every missing level, so both nested subfolders appear in a
            ' single call.
            If Directory.Exists(getAZ992AppDataFolder) = False Then
                Directory.CreateDirectory(getAZ992AppDataFolder)
            End If

        Catch ex As Exception
            ' As with the temp folder, any failure yields "" rather than an exception.
            getAZ992AppDataFolder = ""
            '作業ディレクトリの異常は無視
        End Try
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のデフォルトディレクトリを取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getDefaultDir() As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            ' This is the path used by VB GetSetting and SaveSetting for the application name
            ' "FENNORIA", so those calls read and write the same values.
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Folder"
            ' A missing value name returns the "" default, while a missing key makes the registry
            ' call yield Nothing, which is handled below.
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "DefaultPath", ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        ' Turns the missing-key case into "", so callers always get a String and never Nothing.
        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getDefaultDir = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のデフォルトディレクトリを設定する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setDefaultDir(ByVal strDir As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Folder"
            ' SetValue creates the Folder key if needed and stores the text as a string value. A
            ' failed write is dropped silently, so the next getDefaultDir call still returns the
            ' old path.
            My.Computer.Registry.SetValue(strKey, "DefaultPath", strDir)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のロギング出力コンフィグレーションファイル名を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getConfigurationFileName() As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Configuration"
            ' Follows the same pattern as getDefaultDir: an empty default for a missing value,
            ' Nothing for a missing key, and read errors mapped to "".
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "Filename", ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getConfigurationFileName = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のロギング出力コンフィグレーションファイル名を設定する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setConfigurationFileName(ByVal strFilename As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Configuration"
            ' Writes the value that getConfigurationFileName reads; write errors are ignored as in
            ' the other setters.
            My.Computer.Registry.SetValue(strKey, "Filename", strFilename)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のログ出力格納最大サイズ設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getMaxStorageSize() As Integer
        Dim intProfile As Integer
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Log"
            ' Under Option Strict Off, CInt converts either the stored DWORD or the "1024" default
            ' string. Stored text that is not a number throws and is caught below, so a stored
            ' "abc" ends up as 1024.
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "StorageSizeMax", "1024"))


        Catch ex As Exception
            intProfile = 1024
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        ' Zero counts as unset and becomes 1024; negative values are not screened and pass through
        ' as stored.
        If intProfile = 0 Then
            intProfile = 1024
        End If

        getMaxStorageSize = intProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のログ出力格納最大サイズ設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setMaxStorageSize(ByVal intSize As Integer)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Log"
            ' Passing an Integer stores a DWORD, which the getter reads back through CInt; storing
            ' 0 reads back as 1024.
            My.Computer.Registry.SetValue(strKey, "StorageSizeMax", intSize)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル読み込みチャンネル設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getOneshotChannel() As Integer
        Dim intProfile As Integer
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' Unlike the size and timeout getters, zero is itself the default here, so a stored 0
            ' is returned as 0 with no replacement.
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "Channel", "0"))


        Catch ex As Exception
            intProfile = 0
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        getOneshotChannel = intProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル読み込みチャンネル設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setOneshotChannel(ByVal intChannel As Integer)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' Writes the Channel value that getOneshotChannel reads back; a failed write leaves
            ' the previous value in place.
            My.Computer.Registry.SetValue(strKey, "Channel", intChannel)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル送信CAN-ID　通常(0)/拡張(1)設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getOneshotIdFormat() As Integer
        Dim intProfile As Integer
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' Any stored integer is returned unchanged, so values other than 0 and 1 reach the
            ' caller as saved. Only read errors and a missing value give 0.
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "IDFormat", "0"))


        Catch ex As Exception
            intProfile = 0
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        getOneshotIdFormat = intProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル送信CAN-ID　通常(0)/拡張(1)設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setOneshotIdFormat(ByVal intFormat As Integer)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            My.Computer.Registry.SetValue(strKey, "IDFormat", intFormat)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル送信CAN-ID設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getOneshotCanID() As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' No format check is made here, so whatever text setOneshotCanID saved comes back
            ' verbatim, or "" when unset.
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "CANID", ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getOneshotCanID = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル送信CAN-ID設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setOneshotCanID(ByVal strCanID As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' Stored verbatim as a string; the ID text is not validated on save.
            My.Computer.Registry.SetValue(strKey, "CANID", strCanID)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub


    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992のシングル送信データ設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getOneshotCanData() As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' Same pattern as the CAN-ID getter, reading the SENDDATA value from the Oneshot key.
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "SENDDATA", ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getOneshotCanData = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992シングル送信データ設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setOneshotCanData(ByVal strCanData As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
            ' Saves the text exactly as given, so getOneshotCanData returns it without any
            ' conversion.
            My.Computer.Registry.SetValue(strKey, "SENDDATA", strCanData)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub


    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信インターフェイス形態設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getConnectionITFType() As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' Unlike the other text getters, the fallback here is "0", and it is used for a
            ' missing value, a missing key (the Nothing check below) and a read error alike.
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "Interface", "0"))


        Catch ex As Exception
            strProfile = "0"
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = "0"
        End If

        getConnectionITFType = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信インターフェイス形態設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setConnectionITFType(ByVal strITF As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' Saved as a string, so the getter returns exactly the text written here.
            My.Computer.Registry.SetValue(strKey, "Interface", strITF)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信インターフェイスIPアドレス設定を取得する処理
    '　備考：複数アドレスを保持
    ''---------------------------------------------------------------------------------
    Public Shared Function getConnectionIPAddr(ByVal intNumber As Integer) As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' The value name is built from the number, so intNumber 3 reads "IP3". Each numbered
            ' slot is a separate value, and no upper bound on the number is enforced.
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "IP" & intNumber, ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getConnectionIPAddr = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信インターフェイスIPアドレス設定を登録する処理
    '　備考：複数アドレスを保持
    ''---------------------------------------------------------------------------------
    Public Shared Sub setConnectionIPAddr(ByVal intNumber As Integer, ByVal strIPAddr As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' Writes the same "IP" plus number name that the getter reads; for example, slot 0 is
            ' "IP0".
            My.Computer.Registry.SetValue(strKey, "IP" & intNumber, strIPAddr)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub


    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信インターフェイスIPアドレス用メモ設定を取得する処理
    '　備考：複数アドレスを保持
    ''---------------------------------------------------------------------------------
    Public Shared Function getConnectionMemo(ByVal intNumber As Integer) As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' Uses the same numbering as the IP values, so "Memo3" belongs with "IP3".
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "Memo" & intNumber, ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getConnectionMemo = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信インターフェイスIPアドレス用メモ設定を登録する処理
    '　備考：複数アドレスを保持
    ''---------------------------------------------------------------------------------
    Public Shared Sub setConnectionMemo(ByVal intNumber As Integer, ByVal strMemo As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' Writes the "Memo" plus number value; numbering must match the IP slot it describes.
            My.Computer.Registry.SetValue(strKey, "Memo" & intNumber, strMemo)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub


    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信PC側ポート番号設定を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getConnectionPortNum() As String
        Dim strProfile As String
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' The port is kept as text, with "" when unset; no numeric check is made here.
            strProfile = CStr(My.Computer.Registry.GetValue(strKey, "PortNum", ""))


        Catch ex As Exception
            strProfile = ""
            '読み込みエラーの場合は無視する
        End Try

        If strProfile Is Nothing Then
            strProfile = ""
        End If

        getConnectionPortNum = strProfile
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：ＡＺ992の通信PC側ポート番号設定を登録する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Sub setConnectionPortNum(ByVal strPortNum As String)
        Dim strKey As String = ""

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
            ' Stored as a string exactly as given, matching what getConnectionPortNum reads.
            My.Computer.Registry.SetValue(strKey, "PortNum", strPortNum)

        Catch ex As Exception
            '書き込みエラーの場合は無視する
        End Try
    End Sub


    ''---------------------------------------------------------------------------------
    '　概要：ディレクトリ内のサイズを取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getDirectorySize(ByVal strDir As String) As Long
        Try
            Dim diLog As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strDir)
            Dim lngTotal As Long = 0
            Dim fiFiles As System.IO.FileInfo

            ' GetFiles without options lists only files directly in the folder, so files in
            ' subfolders are not counted in the total.
            For Each fiFiles In diLog.GetFiles()
                lngTotal = lngTotal + fiFiles.Length
            Next fiFiles

            getDirectorySize = lngTotal

        Catch ex As Exception
            ' Returning Long.MaxValue on any error, for example a missing folder, makes any
            ' size-limit comparison treat the folder as already over its limit.
            getDirectorySize = Long.MaxValue 'エラーの場合は振り切った容量を指定して戻す
        End Try
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：AZ992当該プログラムのバージョン数値文字列を取得する処理
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function getAZ992VersionString() As String
        Dim fvi As FileVersionInfo

        ' Reads the file version resource of the running assembly's file, not the assembly version
        ' attribute.
        fvi = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location)
        getAZ992VersionString = fvi.FileMajorPart.ToString & "."
        ' The minor part is zero-padded to two digits, so file version 2.5 gives "2.05" and 2.12
        ' gives "2.12"; build and revision numbers are dropped.
        getAZ992VersionString = getAZ992VersionString & String.Format("{0:00}", fvi.FileMinorPart)

    End Function


    ''-----------------------------------------------------------------------
    ''   Timeout情報の制御
    ''-----------------------------------------------------------------------
    '　概要：送信（Send)時のタイムアウト時間設定を取得する処理
    '　備考：
    Public Shared Function getSendTimeout() As Integer
        Const intDefault As Integer = 5000
        Dim intProfile As Integer
        Dim strKey As String = ""

        ''default = 5000msec

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Timeout"
            ' The default is passed as text because GetValue returns it unchanged when the value
            ' is missing, and CInt turns it back into a number. Non-numeric stored text throws and
            ' lands in the catch.
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "SendStd", CStr(intDefault)))


        Catch ex As Exception
            intProfile = intDefault
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        ' A stored zero means unset and becomes 5000, so this timeout can never be configured as
        ' zero; the three receive getters below apply the same rule with their own defaults.
        If intProfile = 0 Then
            intProfile = intDefault
        End If

        getSendTimeout = intProfile
    End Function


    ''-----------------------------------------------------------------------
    ''   Timeout情報の制御
    ''-----------------------------------------------------------------------
    '　概要：共通の受信（Receive)時のタイムアウト時間設定を取得する処理
    '　備考：
    Public Shared Function getReceiveTimeoutStd() As Integer
        ' Fallback of 15000 for the ReceiveStd value, used for a missing value, a read error or a
        ' stored zero.
        Const intDefault As Integer = 15000
        Dim intProfile As Integer
        Dim strKey As String = ""

        ''default = 15000msec

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Timeout"
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "ReceiveStd", CStr(intDefault)))


        Catch ex As Exception
            intProfile = intDefault
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        If intProfile = 0 Then
            intProfile = intDefault
        End If

        getReceiveTimeoutStd = intProfile
    End Function


    ''-----------------------------------------------------------------------
    ''   Timeout情報の制御
    ''-----------------------------------------------------------------------
    '　概要：共通の受信（Receive)時のタイムアウト時間設定を取得する処理
    '　備考：
    Public Shared Function getReceiveTimeoutRst() As Integer
        ' Fallback of 1000 for the ReceiveRst value, applied in the same three cases as the other
        ' timeouts.
        Const intDefault As Integer = 1000
        Dim intProfile As Integer
        Dim strKey As String = ""

        ''default = 1000msec

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Timeout"
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "ReceiveRst", CStr(intDefault)))


        Catch ex As Exception
            intProfile = intDefault
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        If intProfile = 0 Then
            intProfile = intDefault
        End If

        getReceiveTimeoutRst = intProfile
    End Function

    ''-----------------------------------------------------------------------
    ''   Timeout情報の制御
    ''-----------------------------------------------------------------------
    '　概要：共通の受信（Receive)時のタイムアウト時間設定を取得する処理
    '　備考：
    Public Shared Function getReceiveTimeoutDel() As Integer
        ' Fallback of 120000 for the ReceiveDel value, the largest of the timeout defaults.
        Const intDefault As Integer = 120000
        Dim intProfile As Integer
        Dim strKey As String = ""

        ''default = 120000msec

        Try
            strKey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Timeout"
            intProfile = CInt(My.Computer.Registry.GetValue(strKey, "ReceiveDel", CStr(intDefault)))


        Catch ex As Exception
            intProfile = intDefault
            '読み込みエラーの場合はデフォルト値を設定
        End Try

        If intProfile = 0 Then
            intProfile = intDefault
        End If

        getReceiveTimeoutDel = intProfile
    End Function


    ''---------------------------------------------------------------------------------
    '　概要：1Byte（8bit)毎に区切られたHEX文字（Ascii)列を文字列に変換する
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function AsciiToString(ByVal strAscii As String) As String
        ' strAscii must not be Nothing, because its Length is read before the Try.
        Dim strConv As String = ""
        Dim i As Integer, iCode As Integer

        ' Each character is encoded by exactly two hex digits, so an odd length cannot be split
        ' evenly and yields "". An empty string has even length and also returns "".
        If (strAscii.Length Mod 2) = 0 Then         'strAscii.Length=2*Nと偶数じゃないと失敗
            Try
                For i = 0 To strAscii.Length - 1 Step 2     '２桁づつを取得する
                    ' AllowHexSpecifier accepts bare hex digits in either case; a pair such as
                    ' "G1" throws, and the catch blanks the whole result, not just that pair.
                    iCode = Integer.Parse(strAscii.Substring(i, 2), Globalization.NumberStyles.AllowHexSpecifier)
                    ' Zero bytes are dropped rather than emitted, so "414200" decodes 41, 42, 00
                    ' to "AB" with the last pair skipped, and zero padding anywhere in the input
                    ' disappears.
                    If iCode <> 0 Then                      '(255重複配列の)0はスキップする
                        ' Chr maps each code through the current ANSI code page, so codes above
                        ' 127 depend on system settings.
                        strConv = strConv & Chr(iCode)
                    End If
                Next i

            Catch ex As Exception
                strConv = ""    '失敗したらブランク
            End Try

        Else
            strConv = ""        '失敗したらブランク
        End If


        AsciiToString = strConv
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：MAC-IPアドレス文字列が正しいか検査
    '　備考：
    ''---------------------------------------------------------------------------------
    '　書式：xxx.xxx.xxx.xxx
    ''---------------------------------------------------------------------------------
    Public Shared Function checkIPaddr(ByVal strIPaddr As String) As Boolean
        Dim strAddr() As String
        Dim strNum As String
        Dim i As Integer
        Dim intNum As Integer
        Dim blnRet As Boolean

        Try
            ' Split keeps empty parts, so "1..2.3" or a trailing dot produces an empty part that
            ' fails the length check below. A Nothing input throws inside the Try and returns
            ' False.
            strAddr = strIPaddr.Split("."c)

            If strAddr.Length <> 4 Then
                '.の区切りが4つでなければNG
                Return False
            End If

            For i = 0 To 3
                strNum = strAddr(i)

                '1～3文字であればOK
                If strNum.Length < 1 OrElse strNum.Length > 3 Then
                    Return False
                End If

                ''0～255までの数値でなければNG
                blnRet = Integer.TryParse(strNum, intNum)   '数値変換チェック
                If blnRet = True Then                   '変換できた
                    ' The negative test catches a part such as "-1", which TryParse accepts as a
                    ' number.
                    If intNum < 0 OrElse intNum > 255 Then
                        Return False    '範囲から外れている
                    End If
                Else                                    '変換できない
                    Return False
                End If
            Next

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''---------------------------------------------------------------------------------
    '　概要：標準CAN-IDが範囲内か検査
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function isStdCanId(ByVal intId As Integer) As Boolean
        isStdCanId = False
        ' The bound is the largest 11-bit value, the range of a standard CAN identifier; negative
        ' numbers are rejected.
        If 0 <= intId AndAlso intId <= 2047 Then    '0～7FFh
            isStdCanId = True
        End If
    End Function


    ''---------------------------------------------------------------------------------
    '　概要：拡張CAN-IDが範囲内か検査
    '　備考：
    ''---------------------------------------------------------------------------------
    Public Shared Function isExtCanId(ByVal intId As Integer) As Boolean
        isExtCanId = False
        ' The bound is the largest 29-bit value, the extended CAN identifier range. It sits well
        ' inside the Integer range, so the comparison cannot overflow.
        If 0 <= intId AndAlso intId <= 536870911 Then    '0～1FFFFFFFh
            isExtCanId = True
        End If
    End Function

    ''--------------------------------------------------------------
    '　概要：データフィルタ番号が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    Public Shared Function isDataFilterNum(ByVal intId As Integer) As Boolean
        isDataFilterNum = False
        ' Any negative number, or 8 and above, returns False.
        If 0 <= intId AndAlso intId <= 7 Then    '0～7
            isDataFilterNum = True
        End If
    End Function

    ''--------------------------------------------------------------
    '　概要：BYTE位置が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    '　概要：CAN通信のBYTE位置が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    Public Shared Function isBytePosition(ByVal intId As Integer) As Boolean
        isBytePosition = False
        ' Byte positions index the eight data bytes of a classic CAN frame, from 0 to 7.
        If 0 <= intId AndAlso intId <= 7 Then    '0～7
            isBytePosition = True
        End If
    End Function

    ''--------------------------------------------------------------
    '　概要：BIT位置が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    '　概要：CAN通信のBIT位置が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    Public Shared Function isBitPosition(ByVal intId As Integer) As Boolean
        isBitPosition = False
        ' Bit positions within one byte run from 0 to 7; together with the byte position they give
        ' the start point that isBitSize measures from.
        If 0 <= intId AndAlso intId <= 7 Then    '0～7
            isBitPosition = True
        End If
    End Function

    ''--------------------------------------------------------------
    '　概要：データサイズ（ビット数）が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    '　概要：CAN通信のデータサイズ（ビット数）が範囲内か検査
    '　備考：
    '--------------------------------------------------------------
    Public Shared Function isBitSize(ByVal intsize As Integer, ByVal intbyte As Integer, ByVal intbit As Integer) As Boolean
        Dim Mod64Bit As Integer

        isBitSize = False
        ' First rule: the size on its own must be 1 to 32 bits.
        If 1 <= intsize AndAlso intsize <= 32 Then    '1～32
            isBitSize = True
        End If

        ' Counts the bits from the start position to the end of the eight-byte field, treating bit
        ' 7 as the first bit of each byte. Byte 0 bit 7 leaves 64 bits, byte 5 bit 3 leaves 64 -
        ' (40 + 4) = 20, and byte 7 bit 0 leaves 1.
        Mod64Bit = 64 - ((intbyte * 8) + (7 - intbit))
        ' Second rule: the field must fit in the bits left, so with 20 bits left a size of 24
        ' fails and 16 passes. When more than 32 bits remain, any size that passed the first rule
        ' fits, so this test only matters at 32 or fewer.
        If Mod64Bit <= 32 AndAlso Mod64Bit < intsize Then    '32以内で残りbitがデータサイズ未満の場合
            isBitSize = False
        End If
    End Function

    ''--------------------------------------------------------------
    '　概要：数値がデータサイズの範囲内(0～)かを検査
    '　備考：
    '         例) bitsize=3： 0～7　( 0 <= intId <= 7 )
    '            bitsize=3： 0～7　( 0 <= intId <= 7 )
    '            bitsize=32：0～4294967295( 0 <= intId <= &HFFFFFFFF(4294967295) )
    '   chg 20090204(DrawCanfilter_frm)
    '--------------------------------------------------------------
    Public Shared Function isDatarange(ByVal intId As Long, ByVal intsize As Integer) As Boolean
        Dim dblMax As Double
        isDatarange = False
        ' Math.Pow returns a Double, so 2^32 is exact and the largest bound, 4294967295, still
        ' compares correctly against a Long.
        dblMax = Math.Pow(2, intsize)
        ' For intsize 12 the range is 0 to 4095; intsize 0 allows only 0, and negative values
        ' always fail.
        If 0 <= intId AndAlso intId <= (dblMax - 1) Then    '0～2^intsize-1
            isDatarange = True
        End If
    End Function

    ''--------------------------------------------------------------
    '　概要：data1<data2 が真偽を返す
    '　備考：
    '         前提) data,data2はsizeによって、すでに self.isDataRange 済み
    '   chg 20090204(DrawCanfilter_frm)
    '--------------------------------------------------------------
    Public Shared Function isData12cmp(ByVal data1 As Long, ByVal data2 As Long) As Boolean
        isData12cmp = False
        ' The comparison is strict, so equal values return False: 5 and 5 give False, while 4 and
        ' 5 give True.
        If data1 < data2 Then
            isData12cmp = True
        End If
    End Function

End Class
