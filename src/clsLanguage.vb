' Holds the program's language settings and text table as shared state, loaded by SetLanguageInfo
' and then read by the date helpers and by other classes through fixed positions in
' LanguageItemList. SetLanguageInfo seeds Language.def from the Japanese file when it is absent,
' loads it, sets LanguageType from its first entry and copies fixed ranges of entries into the
' data-kind and weekday name arrays. The date functions switch on LanguageType, which starts at 0,
' so until a load sets it the Japanese forms are used.
Option Explicit On

Imports System.IO
Imports System.Management
Public Class clsLanguage

    ' 言語種類
    Enum LanguageKind
        ''' <summary>
        ''' These values are what SetLanguageInfo stores in LanguageType, and they line up with the
        ''' order of LanguageFileList.
        ''' </summary>
        Japanese = 0
        English_US = 1
    End Enum

    ' ＯＳ言語
    Public Shared LanguageType_OS As Integer

    ' 言語種類
    Public Shared LanguageType As Integer

    ' 言語ID
    Public Shared LanguageID As Integer

    ' 言語ファイル名
    Public Shared LanguageFileList() As String = New String() {"Language.ja", "Language.en-us"}

    ' 言語データ
    Public Shared LanguageItemList As New ArrayList


    ' データ種別名称
    Public Shared P_CsvKindName(12) As String

    ' 曜日名称
    Public Shared P_WeekKindName(6) As String


    '=================================================================================================
    '処 理 名  : ウィンドウを開いているｼｽﾃﾑに合わせてｾｯﾄする処理
    '関 数 名  : SetLanguageInfo
    '引    数  : ARG1  - O :結果 T=成功,F=失敗
    '=================================================================================================
    Public Shared Function SetLanguageInfo() As Boolean

        Dim mnClassC As ManagementClass
        mnClassC = New ManagementClass("Win32_OperatingSystem")
        mnClassC.GetInstances().Dispose()

        Dim mnObjC As ManagementObject = New ManagementObject
        Dim rt As Boolean = True
        Try

            '　言語IDセット
            LanguageID = 1041

            '　OSタイプセット
            LanguageType_OS = 0

            Dim mFileio As New clsFileIO
            ' The folder is resolved one level above the executable's folder, not from the working
            ' directory.
            Dim lg_DefFolderPath As String = Application.StartupPath & "\..\LANGUAGE"           'フォルダパス 
            Dim lg_DefFilePath As String = Path.Combine(lg_DefFolderPath, "Language.def")       'ファイルパス
            ' LanguageType_OS is set to 0 just above, so this is always the first name in
            ' LanguageFileList.
            Dim lg_FilePath As String = Path.Combine(lg_DefFolderPath, LanguageFileList(LanguageType_OS))

            If mFileio.pfCheckDir(lg_DefFolderPath) Then                                          'フォルダ存在時
                ' An existing Language.def is never overwritten, so once present it decides the
                ' language whatever the per-language files contain.
                If mFileio.pfCheckFile(lg_DefFilePath) = False Then                               '言語定義ファイルが無い場合
                    If mFileio.pfCheckFile(lg_FilePath) Then
                        mFileio.pfCopyFile(lg_FilePath, lg_DefFilePath, True)
                    End If
                End If
            End If

            If mFileio.pfCheckFile(lg_DefFilePath) Then
                mFileio.pfLanguageList(lg_DefFilePath, LanguageItemList)

                ' Any first entry other than "ja", including "en-us" and unknown codes, selects
                ' English; an empty list makes Item throw and the function returns False.
                Select Case CStr(LanguageItemList.Item(0))                            'ｼｽﾃﾑ言語タイプ取得
                    Case "ja"
                        LanguageType = 0
                    Case "en-us"
                        LanguageType = 1
                    Case Else
                        LanguageType = 1
                End Select

                ' データ種別名称
                P_CsvKindName(0) = LanguageItemList.Item(499)
                ' Entries 499 through 510 fill slots 0 to 11; slot 12 of the 13-slot array is not
                ' set here. A list with fewer than 511 entries throws, and the catch below reports
                ' it.
                P_CsvKindName(1) = LanguageItemList.Item(500)
                P_CsvKindName(2) = LanguageItemList.Item(501)
                P_CsvKindName(3) = LanguageItemList.Item(502)
                P_CsvKindName(4) = LanguageItemList.Item(503)
                P_CsvKindName(5) = LanguageItemList.Item(504)
                P_CsvKindName(6) = LanguageItemList.Item(505)
                P_CsvKindName(7) = LanguageItemList.Item(506)
                P_CsvKindName(8) = LanguageItemList.Item(507)
                P_CsvKindName(9) = LanguageItemList.Item(508)
                P_CsvKindName(10) = LanguageItemList.Item(509)
                P_CsvKindName(11) = LanguageItemList.Item(510)

                ' 曜日名称
                P_WeekKindName(0) = LanguageItemList.Item(468)
                ' Weekday names come from entries 468 through 474 in array order.
                P_WeekKindName(1) = LanguageItemList.Item(469)
                P_WeekKindName(2) = LanguageItemList.Item(470)
                P_WeekKindName(3) = LanguageItemList.Item(471)
                P_WeekKindName(4) = LanguageItemList.Item(472)
                P_WeekKindName(5) = LanguageItemList.Item(473)
                P_WeekKindName(6) = LanguageItemList.Item(474)

            Else
                '' 0バイト・ファイル無し
                rt = False
            End If

        Catch ex As Exception
            ' Any failure, including a missing list index, is shown to the user and turned into a
            ' False result instead of being thrown.
            MessageBox.Show(ex.Message)
            rt = False
        Finally
            mnObjC.Dispose()
            mnClassC.Dispose()
        End Try

        Return rt

    End Function

    ''' <summary>
    ''' ディレクトリ用文字列日付を、表示用日付に変換
    ''' </summary>
    ''' <param name="DirDate">ディレクトリ用日付文字列</param>
    ''' <returns>表示用日付文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function DirDateToDispString(ByVal DirDate As String) As String


        ' 値を設定する
        Dim wDispDate As String = DirDate

        ' データベース日付
        Dim DBDate As DateTime

        ' 文字列を置き換え
        Dim wSDate As String = DirDate

        If wSDate.Length > 7 Then

            ' A string of eight or more characters is read as yyyyMMdd and slashes are inserted;
            ' characters past the eighth are dropped. Shorter strings reach TryParse unchanged,
            ' which parses with the current culture.
            wSDate = wSDate.Substring(0, 4) & "/" & wSDate.Substring(4, 2) & "/" & wSDate.Substring(6, 2)

        End If

        ' TryParseで変換できるか判定
        If DateTime.TryParse(wSDate, DBDate) Then


            ' 変換できた場合、日付表記を変換
            Select Case LanguageType


                Case LanguageKind.Japanese

                    ' The "/" in a .NET format pattern is the culture's date separator, so the
                    ' output is not always slash-separated.
                    wDispDate = DBDate.ToString("yyyy/MM/dd")

                Case LanguageKind.English_US

                    ' English output always uses the en-us culture, giving month-day-year with
                    ' hyphens.
                    wDispDate = DBDate.ToString("MM-dd-yyyy", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))

                Case Else

                    wDispDate = DBDate.ToString("MM-dd-yyyy", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))

            End Select

        End If


        ' Input that does not parse falls through and is returned exactly as given.
        Return wDispDate
    End Function

    ''' <summary>
    ''' 表示文字列日付を、ディレクトリ用文字列日付に変換
    ''' </summary>
    ''' <param name="DispDate">表示日付文字列</param>
    ''' <returns>ディレクトリ用日付文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function DispDateToDirString(ByVal DispDate As String) As String

        ' 値を設定する
        Dim wDirDate As String = DispDate

        ' データベース日付
        Dim DBDate As DateTime

        ' TryParseで変換できるか判定
        If DateTime.TryParse(wDirDate, DBDate) Then


            ' 日付文字列へ変換
            wDirDate = DBDate.ToString("yyyyMMdd")

        End If


        ' Parsing uses the current culture, so a display string converts back only if that culture
        ' reads its field order; otherwise the input is returned unchanged.
        Return wDirDate

    End Function

    ''' <summary>
    ''' 表示用日付へ変換
    ''' </summary>
    ''' <param name="LocalDate">表示対象日付</param>
    ''' <returns>表示用に変換された文字列日付</returns>
    ''' <remarks></remarks>
    Public Shared Function DateToDispString(ByVal LocalDate As DateTime) As String

        Dim wDispDate As String = ""


        Select Case LanguageType


            Case LanguageKind.Japanese

                ' The Japanese display form adds year, month and day markers, unlike the slash
                ' form used for directory and data strings.
                wDispDate = LocalDate.ToString("yyyy年MM月dd日")

            Case LanguageKind.English_US

                wDispDate = LocalDate.ToString("MM-dd-yyyy", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))

            Case Else

                wDispDate = LocalDate.ToString("MM-dd-yyyy", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))

        End Select

        Return wDispDate

    End Function

    ''' <summary>
    ''' データベース格納用日付へ変換
    ''' </summary>
    ''' <param name="LocalDate">表示対象日付</param>
    ''' <returns>格納用に変換された文字列日付</returns>
    ''' <remarks></remarks>
    Public Shared Function DateToDataString(ByVal LocalDate As DateTime) As String

        Dim wDispDate As String = ""


        Select Case LanguageType


            Case LanguageKind.Japanese

                ' Produces the same text as DirDateToDispString gives for a parsed date.
                wDispDate = LocalDate.ToString("yyyy/MM/dd")

            Case LanguageKind.English_US

                wDispDate = LocalDate.ToString("MM-dd-yyyy", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))

            Case Else

                wDispDate = LocalDate.ToString("MM-dd-yyyy", System.Globalization.CultureInfo.CreateSpecificCulture("en-us"))

        End Select

        Return wDispDate

    End Function

End Class
