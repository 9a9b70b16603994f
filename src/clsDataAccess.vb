' Loads and saves four CSV files kept in the DATA folder one level above the startup folder, and
' gives search, upsert and delete helpers over the ArrayLists that callers hold. A caller first
' fills a list with a Set*Tbl method and then passes that same list to the lookup and edit
' methods. Edit methods change the list in place, and the Update*, Delete* and
' MakeKeisokuKanriData methods then write the whole list back with the matching Save*Tbl.
' Measurement lookups join a record's sCode to a customer's sKokyakuNo to add name and panel
' fields. The class keeps no list of its own; the blank customer record is its only shared state.
Imports StringTracerBtypePC.clsDefine

Public Class clsDataAccess
    Public LastErrInf As String = Nothing
    Public ErrMsg As String = Nothing
    ''' <summary>
    ''' This field is never assigned in this class. It serves as the blank customer of the
    ''' customer lookups, whose texts the lists show and sort by.
    ''' </summary>
    Private cKokyakuData As KOKYAKU = New KOKYAKU With {.sKokyakuName = "", .sKanaName = "", .sPanelKata = "", .sPanelMaker = ""}

    ''' <summary>
    ''' Loads DATA.CSV into sArrSokutei through pfReadCsvData with the record tag "SO". Returns True
    ''' only when that reader reports success.
    ''' </summary>
    Public Function SetSokuteiTbl(ByRef sArrSokutei As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        '変数初期化
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\DATA.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        '測定データファイル情報のクリア
        sArrSokutei.Clear()
        '測定データファイル情報のロード
        If cCsvIO.pfReadCsvData("SO", sCsvPath, sArrSokutei, iMin, iMax) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Same load pattern as SetSokuteiTbl, but for USER.CSV with the tag "KO". The customer list it
    ''' fills is the one the customer lookups and edits below expect.
    ''' </summary>
    Public Function SetKokyakuTbl(ByRef sArrKokyaku As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        '変数初期化
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\USER.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        '顧客情報ファイル内容クリア
        sArrKokyaku.Clear()
        '顧客情報ファイル内容ロード
        If cCsvIO.pfReadCsvData("KO", sCsvPath, sArrKokyaku, iMin, iMax) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Same load pattern for PANEL.CSV with the tag "PL". The panel list it fills is the one the
    ''' panel helpers search by sPanelKata.
    ''' </summary>
    Public Function SetPanelTbl(ByRef sArrPanel As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        '変数初期化
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\PANEL.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        'パネル情報ファイル内容クリア
        sArrPanel.Clear()
        'パネル情報ファイル内容ロード
        If cCsvIO.pfReadCsvData("PL", sCsvPath, sArrPanel, iMin, iMax) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Same load pattern for MAKER.CSV with the tag "MK". The maker list it fills is the one the
    ''' maker helpers search by sPanelMaker code.
    ''' </summary>
    Public Function SetMakerTbl(ByRef sArrMaker As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        '変数初期化
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\MAKER.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        'パネルメーカーファイル内容クリア
        sArrMaker.Clear()
        'パネルメーカーファイル内容ロード
        If cCsvIO.pfReadCsvData("MK", sCsvPath, sArrMaker, iMin, iMax) Then
            bRet = True
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Writes the whole sArrSokutei list to DATA.CSV with the same "SO" tag and path its loader
    ''' uses, so a loaded list round-trips to one file. MakeKeisokuKanriData and DeleteKeisokuKanri
    ''' both end by calling it.
    ''' </summary>
    Public Function SaveSokuteiTbl(ByRef sArrSokutei As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\DATA.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        '測定データファイル内容更新
        If cCsvIO.pfWriteCsvData("SO", sCsvPath, sArrSokutei, iMin, iMax) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Writes the whole customer list back to USER.CSV with the "KO" tag. UpdateKokyaku and
    ''' DeleteKokyakuInf rely on it to persist their in-memory change.
    ''' </summary>
    Public Function SaveKokyakuTbl(ByRef sArrKokyaku As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\USER.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        '顧客情報ファイル内容更新
        If cCsvIO.pfWriteCsvData("KO", sCsvPath, sArrKokyaku, iMin, iMax) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Writes the whole panel list back to PANEL.CSV with the "PL" tag. UpdatePanel, DeletePanelInf
    ''' and ChangePanelMaker call it after changing the list.
    ''' </summary>
    Public Function SavePanelTbl(ByRef sArrPanel As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\PANEL.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        'パネル情報ファイル内容更新
        If cCsvIO.pfWriteCsvData("PL", sCsvPath, sArrPanel, iMin, iMax) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Writes the whole maker list back to MAKER.CSV with the "MK" tag. UpdateMaker and
    ''' DeleteMakerInf call it after changing the list.
    ''' </summary>
    Public Function SaveMakerTbl(ByRef sArrMaker As ArrayList) As Boolean
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        Dim sCsvPath As String = Application.StartupPath & "\..\DATA\MAKER.CSV"
        Dim iMax As Integer
        Dim iMin As Integer

        'パネルメーカーファイル内容更新
        If cCsvIO.pfWriteCsvData("MK", sCsvPath, sArrMaker, iMin, iMax) Then
            bRet = True
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Returns True as soon as a record has both the given date folder (sKeisokubi) and file name.
    ''' An empty list gives False. Both comparisons are exact, with no trimming.
    ''' </summary>
    Public Function ChkTourokuSumi(ByVal sDir As String, ByVal sName As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False

        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            If (sDir = tData.sKeisokubi) And (sName = tData.sFileName) Then
                bRet = True
                Exit For
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' 測定器管理番号存在チェック
    ''' </summary>
    ''' <param name="sKanriNo">測定器管理番号</param>
    ''' <returns>True:存在    False:非存在</returns>
    ''' <remarks></remarks>
    Public Function CheckKeisokuKanri(ByVal sKanriNo As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False

        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            If sKanriNo = tData.sCode Then
                bRet = True
                Exit For
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' 測定器管理番号チェック
    ''' </summary>
    ''' <param name="sDir">測定日（フォルダ名（YYYYMMDD））</param>
    ''' <param name="sName">測定器管理番号（ファイル名　拡張子除く）</param>
    ''' <returns>True:登録済み  False:未登録</returns>
    ''' <remarks></remarks>
    Public Function ChkKeisokuKanri(ByVal sDir As String, ByVal sName As String, ByRef sKokyakuName As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False

        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            If (sDir = tData.sKeisokubi) And (sName = tData.sFileName) Then
                sKokyakuName = tData.sCode
                bRet = True
                Exit For
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' Collects the date folder and file name of every record whose sCode equals sKanriNo into two
    ''' parallel arrays. Their order follows the sort below. It always returns True, and with no
    ''' match the arrays are left exactly as the caller passed them.
    ''' </summary>
    Public Function GetKeisokuKanri(ByVal sKanriNo As String, ByRef sDate() As String, _
                                    ByRef sName() As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False
        Dim iRow As Integer = 0

        '昇順にソート
        sArrSokutei.Sort(New clsCompare_KEISOKU_DATA_Keisokubi_ASC)
        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            If sKanriNo = tData.sCode Then
                ' ReDim Preserve grows both arrays by one slot per match, so sDate(k) and sName(k)
                ' always describe the same record.
                ReDim Preserve sDate(iRow)
                ReDim Preserve sName(iRow)
                sDate(iRow) = tData.sKeisokubi
                sName(iRow) = tData.sFileName
                iRow += 1
            End If
        Next

        bRet = True

        Return bRet
    End Function

    ''' <summary>
    ''' 指定日以前で、管理No毎のフォルダ名を返す
    ''' </summary>
    Public Function GetKeisokuKanriDate(ByVal sSiteibi As String, ByRef sCode() As String, ByRef sDate() As String, _
                                    ByRef sName() As String, ByRef sArrSokutei As ArrayList) As Boolean
        ' Returns code, date folder and file name for every record, of any code, whose date is on
        ' or before sSiteibi. It sorts the caller's list in place first and always returns True.
        ' When nothing qualifies, the three output arrays are left as they were passed.
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False
        Dim iRow As Integer = 0

        '昇順にソート
        sArrSokutei.Sort(New clsCompare_KEISOKU_DATA_Keisokubi_ASC)
        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            ' This is a plain string comparison, which orders dates correctly only for fixed-width
            ' digit strings such as YYYYMMDD. Example: with sSiteibi "20110513", the dates
            ' "20110501" and "20110513" are kept but "20110601" is not.
            If sSiteibi >= tData.sKeisokubi Then
                ReDim Preserve sCode(iRow)
                ReDim Preserve sDate(iRow)
                ReDim Preserve sName(iRow)
                sCode(iRow) = tData.sCode
                sDate(iRow) = tData.sKeisokubi
                sName(iRow) = tData.sFileName
                iRow += 1
            End If
        Next

        bRet = True

        Return bRet
    End Function

    ''' <summary>
    ''' Marks with "●" the day-of-month slots in sarkeisoku that have a measurement, and always
    ''' returns True. The array is never resized here, so the caller must pass at least as many
    ''' slots as the highest day found. A record qualifies by code when sMonthPtn is blank, or by
    ''' month when sCode is blank.
    ''' </summary>
    Public Function GetKeisokuMonth(ByVal sCode As String, ByVal sMonthPtn As String, ByRef sarkeisoku() As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False
        Dim bCondition As Boolean
        Dim iDay As Integer

        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            bCondition = False
            ' In the code-only filter the incoming code is trimmed but the record's sCode is not,
            ' so stored codes must carry no padding.
            If (sMonthPtn.Trim = "") And (sCode.Trim = tData.sCode) Then
                bCondition = True
            End If
            ' AndAlso skips the month comparison entirely when sCode is non-blank. The test drops
            ' the last two characters of both strings and compares the rest: pattern "20110500"
            ' and date "20110513" both become "201105" and match.
            If (sCode.Trim = "") AndAlso (sMonthPtn.Trim.Substring(0, sMonthPtn.Length - 2) = tData.sKeisokubi.Trim.Substring(0, tData.sKeisokubi.Length - 2)) Then
                bCondition = True
            End If
            If bCondition Then
                ' Characters 6 and 7 of the date hold the day. For example, "20110513" gives 13,
                ' which is marked at index 12.
                iDay = CInt(tData.sKeisokubi.Substring(6, 2))
                sarkeisoku(iDay - 1) = "●"
            End If
        Next

        bRet = True
        Return bRet
    End Function


    ''' <summary>
    ''' Builds display rows of KEISOKU that join each selected record with its customer. Records are
    ''' selected by code when sDate is blank, or by exact date when sKanriNo is blank; when both are
    ''' non-blank, no record qualifies. It always returns True, and tKeisoku grows by one entry per
    ''' selected record.
    ''' </summary>
    Public Function GetKeisokuKanriSyousai(ByVal sKanriNo As String, ByVal sDate As String, _
                        ByRef tKeisoku() As KEISOKU, ByRef sArrSokutei As ArrayList, _
                                   ByRef sArrKokyaku As ArrayList) As Boolean
        Dim iKokyaku As Integer
        Dim i As Integer
        Dim bRet As Boolean = False
        Dim iRow As Integer = 0
        Dim tData As KEISOKU_DATA
        Dim tKokyakuInf As KOKYAKU
        Dim bCondition As Boolean

        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            bCondition = False
            If (sDate.Trim = "") And (sKanriNo.Trim = tData.sCode) Then
                bCondition = True
            End If
            If (sKanriNo.Trim = "") And (sDate.Trim = tData.sKeisokubi) Then
                bCondition = True
            End If

            If bCondition Then
                ' The customer lookup below stops at the first customer whose number equals the
                ' record's sCode. With no such customer, the customer fields stay blank.
                tKokyakuInf = cKokyakuData
                '顧客情報検索
                For iKokyaku = 0 To (sArrKokyaku.Count - 1)
                    tKokyakuInf = CType(sArrKokyaku.Item(iKokyaku), KOKYAKU)
                    If tData.sCode = tKokyakuInf.sKokyakuNo Then
                        Exit For
                    End If
                Next iKokyaku
                ' A For loop that runs to its end without Exit For leaves iKokyaku equal to Count.
                ' That value is the only sign here that no customer matched. Without this reset,
                ' the last customer scanned would be used.
                If iKokyaku = sArrKokyaku.Count Then tKokyakuInf = cKokyakuData

                ' ReDim Preserve keeps the earlier rows and adds one slot for this record.
                ReDim Preserve tKeisoku(iRow)

                tKeisoku(iRow).sCode = tData.sCode
                tKeisoku(iRow).sKeisokubi = tData.sKeisokubi
                tKeisoku(iRow).sFileName = tData.sFileName
                tKeisoku(iRow).sKanjiName = tKokyakuInf.sKokyakuName
                tKeisoku(iRow).sSyubetu = tData.sSyubetu
                tKeisoku(iRow).sKanaName = tKokyakuInf.sKanaName
                tKeisoku(iRow).sKatasiki = tKokyakuInf.sPanelKata
                tKeisoku(iRow).sPanelMaker = tKokyakuInf.sPanelMaker
                iRow += 1
            End If
        Next

        ' The sort is chosen by the same blank test as the filter. A code search is sorted with
        ' clsCompare_KEISOKU_Keisokubi_ASC, and a date search with one of the two comparers below.
        If sDate.Trim = "" Then
            Array.Sort(tKeisoku, New clsCompare_KEISOKU_Keisokubi_ASC)
        End If
        If sKanriNo.Trim = "" Then
            ' LanguageType 0 selects the comparer over the kana name, and any other value selects
            ' the one over the kanji name, each followed by the date.
            If clsLanguage.LanguageType.Equals(0) Then
                Array.Sort(tKeisoku, New clsCompare_KEISOKU_KanaName_keisokubi_ASC)
            Else
                Array.Sort(tKeisoku, New clsCompare_KEISOKU_Name_keisokubi_ASC)
            End If

        End If

        bRet = True

        Return bRet
    End Function

    ''' <summary>
    ''' 顧客名欄の顧客の測定データを取得する
    ''' </summary>
    Public Function GetKeisokuKanriHikaku(ByVal chkKokyaku As CheckBox, ByVal tKihon As SENTAKU, _
                        ByRef tKeisoku() As KEISOKU, ByRef sArrSokutei As ArrayList, _
                                   ByRef sArrKokyaku As ArrayList, ByVal GridIchiran As DataGridView) As Boolean
        ' Collects comparison candidates for the selected record tKihon, joined with customer data
        ' in the same way as GetKeisokuKanriSyousai. It always returns True.
        Dim iKokyaku As Integer
        Dim i As Integer
        Dim bRet As Boolean = False
        Dim iRow As Integer = 0
        Dim tData As KEISOKU_DATA
        Dim tKokyakuInf As KOKYAKU
        Dim bCondition As Boolean

        '測定データファイル内容を探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            ' Each record starts as included, and the first rule in the ElseIf chain that applies
            ' excludes it. A record is dropped if it is the selected record itself (same code,
            ' date and file), if it has a different sSyubetu, or, when chkKokyaku is checked, if
            ' it belongs to a different customer.
            bCondition = True
            ' HikakuListChk depends only on GridIchiran and tKihon, not on tData. Its answer is
            ' therefore the same for every record: whenever the selected date and file are already
            ' listed in the grid, no record is returned.
            If HikakuListChk(GridIchiran, tKihon) = True Then
                bCondition = False
            ElseIf (tData.sCode = tKihon.sKokyakuCode) And (tData.sKeisokubi = tKihon.sKeisokubi) And _
                (tData.sFileName = tKihon.sFileName) Then    '「選択」にしたデータ
                bCondition = False
            ElseIf tKihon.sSyubetu <> tData.sSyubetu Then
                bCondition = False
            ElseIf chkKokyaku.Checked = True Then
                If tData.sCode <> tKihon.sKokyakuCode Then
                    bCondition = False
                End If
            End If

            If bCondition Then
                tKokyakuInf = cKokyakuData
                '顧客情報検索
                For iKokyaku = 0 To (sArrKokyaku.Count - 1)
                    tKokyakuInf = CType(sArrKokyaku.Item(iKokyaku), KOKYAKU)
                    If tData.sCode = tKokyakuInf.sKokyakuNo Then
                        Exit For
                    End If
                Next iKokyaku
                ' Same end-of-loop test as in GetKeisokuKanriSyousai: a full run with no match
                ' falls back to the blank customer.
                If iKokyaku = sArrKokyaku.Count Then tKokyakuInf = cKokyakuData

                ReDim Preserve tKeisoku(iRow)

                tKeisoku(iRow).sCode = tData.sCode
                tKeisoku(iRow).sKeisokubi = tData.sKeisokubi
                tKeisoku(iRow).sFileName = tData.sFileName
                tKeisoku(iRow).sKanjiName = tKokyakuInf.sKokyakuName
                tKeisoku(iRow).sSyubetu = tData.sSyubetu
                tKeisoku(iRow).sKanaName = tKokyakuInf.sKanaName
                tKeisoku(iRow).sKatasiki = tKokyakuInf.sPanelKata
                tKeisoku(iRow).sPanelMaker = tKokyakuInf.sPanelMaker
                iRow += 1
            End If
        Next

        bRet = True

        Return bRet
    End Function

    ''' <summary>
    ''' 一覧に載っているデータかチェックする関数
    ''' </summary>
    ''' <param name="GridIchiran">一覧のグリッド</param>
    ''' <param name="tKihon">選択した行の基本情報</param>
    Private Function HikakuListChk(ByVal GridIchiran As DataGridView, ByVal tKihon As SENTAKU) As Boolean
        ' Builds the key "date\file" from tKihon and compares it with the cells in columns 5 and 6
        ' of each grid row, joined by a backslash. It returns True on the first equal row and
        ' False for an empty grid. String.Equals compares ordinally, so case and padding must
        ' match.
        Dim bRet As Boolean
        Dim sha As String
        Dim sListname As String
        Dim iRow As Integer
        Dim bflg As Boolean = False

        sha = tKihon.sKeisokubi & "\" & tKihon.sFileName
        For iRow = 0 To GridIchiran.RowCount - 1
            sListname = CType(GridIchiran.Rows(iRow).Cells(5).Value + "\" + GridIchiran.Rows(iRow).Cells(6).Value, String)
            If sha.Equals(sListname) = True Then
                bflg = True
                Exit For
            End If
        Next

        bRet = bflg

        Return bRet
    End Function

    ''' <summary>
    ''' Appends a new record for the given code, date folder and file name, then saves the whole
    ''' table. If the save fails it returns False, but the record stays in the in-memory list.
    ''' </summary>
    Public Function MakeKeisokuKanriData(ByVal sKanriNo As String, ByVal sDir As String, ByVal sName As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim tData As KEISOKU_DATA = New KEISOKU_DATA
        Dim bRet As Boolean = False
        Dim sHindo As String
        ' sSyubetu is the two characters that start eight from the end of the file name. A
        ' 20-character name gives Substring(12, 2), and a name shorter than eight characters
        ' throws.
        sHindo = sName.Substring(sName.Length - 8, 2)
        tData.sCode = sKanriNo
        tData.sKeisokubi = sDir
        tData.sFileName = sName
        tData.sSyubetu = sHindo
        sArrSokutei.Add(tData)
        If SaveSokuteiTbl(sArrSokutei) Then
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Removes only the first record that matches all three keys, then saves. It returns False when
    ''' nothing matches or the save fails; in the second case the record is already gone from
    ''' memory.
    ''' </summary>
    Public Function DeleteKeisokuKanri(ByVal sKanriNo As String, ByRef sDate As String, _
                                    ByRef sFileName As String, ByRef sArrSokutei As ArrayList) As Boolean
        Dim i As Integer
        Dim tData As KEISOKU_DATA
        Dim bRet As Boolean = False
        Dim bCondition As Boolean

        '測定データファイル内容のインデックスを探す
        For i = 0 To (sArrSokutei.Count - 1)
            tData = CType(sArrSokutei.Item(i), KEISOKU_DATA)
            bCondition = False
            If (tData.sCode = sKanriNo) And (tData.sKeisokubi = sDate) And (tData.sFileName = sFileName) Then
                bCondition = True
            End If
            If bCondition Then
                ' Exit For after RemoveAt is required. The removal shifts later items down, while
                ' the loop bound was fixed before it, so going on would skip an item or index past
                ' the end.
                sArrSokutei.RemoveAt(i)
                '更新されたファイルを格納する
                If SaveSokuteiTbl(sArrSokutei) Then
                    bRet = True
                End If
                Exit For
            End If
        Next

        Return bRet
    End Function

    '顧客情報を取得する 2011/01/13
    Public Function GetKokyakuInfo(ByRef sKokyakuInfo As KOKYAKU, ByRef sArrKokyaku As ArrayList) As Boolean
        ' Copies every field except sKokyakuNo from the first customer with the same number into
        ' sKokyakuInfo. When no customer matches, sKokyakuInfo is unchanged and the result is
        ' False.
        Dim i As Integer
        Dim tKokyakuInf As KOKYAKU
        Dim bRet As Boolean = False

        '顧客情報マトリックスから該当行を取得する
        For i = 0 To (sArrKokyaku.Count - 1)
            tKokyakuInf = CType(sArrKokyaku.Item(i), KOKYAKU)

            If sKokyakuInfo.sKokyakuNo = tKokyakuInf.sKokyakuNo Then
                sKokyakuInfo.sKokyakuName = tKokyakuInf.sKokyakuName
                sKokyakuInfo.sKanaName = tKokyakuInf.sKanaName
                sKokyakuInfo.sSetti = tKokyakuInf.sSetti
                sKokyakuInfo.sYuubin = tKokyakuInf.sYuubin
                sKokyakuInfo.sJyuusyo = tKokyakuInf.sJyuusyo
                sKokyakuInfo.sTel1 = tKokyakuInf.sTel1
                sKokyakuInfo.sTel2 = tKokyakuInf.sTel2
                sKokyakuInfo.sMail = tKokyakuInf.sMail
                sKokyakuInfo.sPanelMaker = tKokyakuInf.sPanelMaker
                sKokyakuInfo.sPanelKata = tKokyakuInf.sPanelKata
                sKokyakuInfo.sPawakonMaker = tKokyakuInf.sPawakonMaker
                sKokyakuInfo.sTourokubi = tKokyakuInf.sTourokubi
                sKokyakuInfo.sSettibi = tKokyakuInf.sSettibi
                bRet = True
                Exit For
            End If
        Next
        Return bRet
    End Function


    ''' <summary>
    ''' Appends to sArrLst every customer whose first kana character lies between characters 1 and 3
    ''' of P_KANA_PARA(iIdx). It returns True if at least one entry was added. sArrLst is not
    ''' cleared here, so repeated calls accumulate entries.
    ''' </summary>
    Public Function GetKokyakuName(ByVal iIdx As Integer, ByRef sArrLst As clsKokyakuList, ByRef sArrKokyaku As ArrayList) As Boolean
        Dim i As Integer
        Dim tKokyakuInf As KOKYAKU = Nothing
        Dim bRet As Boolean = False
        Dim cDefine As New clsDefine()
        Dim sStartCharacter As String = cDefine.P_KANA_PARA(iIdx).Substring(1, 1)
        Dim sEndCharacter As String
        Dim sExtraCharacter As String
        Dim bCondition As Boolean

        ' For index 9 the upper bound is the literal "ﾝ", and "ｦ" gets its own test below, which
        ' adds it whether or not it falls inside the range.
        If (iIdx = 9) Then
            sExtraCharacter = "ｦ"
            sEndCharacter = "ﾝ"
        Else
            sEndCharacter = cDefine.P_KANA_PARA(iIdx).Substring(3, 1)
            sExtraCharacter = ""
        End If

        '顧客情報マトリックスから該当行を取得する
        For i = 0 To (sArrKokyaku.Count - 1)
            bCondition = False
            tKokyakuInf = CType(sArrKokyaku.Item(i), KOKYAKU)

            ' The range check uses ordinary string comparison on the first character only. A
            ' customer with an empty sKanaName makes Substring(0, 1) throw.
            If sStartCharacter <= tKokyakuInf.sKanaName.Substring(0, 1) And _
                sEndCharacter >= tKokyakuInf.sKanaName.Substring(0, 1) Then
                bCondition = True
            End If

            If ((iIdx = 9) And (sExtraCharacter = tKokyakuInf.sKanaName.Substring(0, 1))) Then
                bCondition = True
            End If

            If bCondition = True Then
                sArrLst.Add(New clsKokyakuInfo(tKokyakuInf.sKokyakuNo, tKokyakuInf.sKokyakuName))
                bRet = True
            End If

        Next

        Return bRet
    End Function

    ''' <summary>
    ''' 英文で始まる形で検索する関数
    ''' </summary>
    ''' <param name="iIdx">開始文字の配列</param>
    ''' <param name="sArrLst">表示を行う一覧のオブジェクト</param>
    ''' <param name="sArrKokyaku">顧客情報のコレクション</param>
    Public Function GetKokyakuNameEN(ByVal iIdx As Integer, ByRef sArrLst As clsKokyakuList, ByRef sArrKokyaku As ArrayList) As Boolean
        ' Appends matching customers to sArrLst, which is not cleared, and returns True if any
        ' were added. The three selection modes are set up from P_ALPHABET_PARA just below.
        Dim i As Integer
        Dim tKokyakuInf As KOKYAKU
        Dim bRet As Boolean = False
        Dim cDefine As New clsDefine()
        Dim sStartCharacter As String = String.Empty
        Dim sEndCharacter As String = String.Empty
        Dim sStartCharacterB As String = String.Empty
        Dim sEndCharacterB As String = String.Empty
        Dim sEtc As String = String.Empty
        Dim bCondition As Boolean

        ' Index 27 uses two ranges: characters 1 to 3 of entry 26, and character 1 of entry 0 up
        ' to character 1 of entry 25. Index 26 uses only the first of these. Any other index uses
        ' a single starting character.
        If iIdx = 27 Then
            sStartCharacter = cDefine.P_ALPHABET_PARA(26).Substring(1, 1)
            sEndCharacter = cDefine.P_ALPHABET_PARA(26).Substring(3, 1)
            sStartCharacterB = cDefine.P_ALPHABET_PARA(0).Substring(1, 1)
            sEndCharacterB = cDefine.P_ALPHABET_PARA(25).Substring(1, 1)
        ElseIf iIdx = 26 Then
            sStartCharacter = cDefine.P_ALPHABET_PARA(iIdx).Substring(1, 1)
            sEndCharacter = cDefine.P_ALPHABET_PARA(iIdx).Substring(3, 1)
        Else
            ' In the default mode only this one character is used, as a StartsWith prefix on the
            ' kana name.
            sEtc = cDefine.P_ALPHABET_PARA(iIdx).Substring(1, 1)
        End If

        '顧客情報マトリックスから該当行を取得する
        For i = 0 To (sArrKokyaku.Count - 1)
            bCondition = False
            tKokyakuInf = CType(sArrKokyaku.Item(i), KOKYAKU)

            ' Index 27 keeps names whose first character lies in neither range, so it collects
            ' exactly what the range of index 26 and the span from entry 0 to entry 25 leave out.
            If iIdx = 27 Then
                If (sStartCharacter <= tKokyakuInf.sKanaName.Substring(0, 1) And _
                    sEndCharacter >= tKokyakuInf.sKanaName.Substring(0, 1)) = False Then

                    If (sStartCharacterB <= tKokyakuInf.sKanaName.Substring(0, 1) And _
                        sEndCharacterB >= tKokyakuInf.sKanaName.Substring(0, 1)) = False Then
                        bCondition = True
                    End If
                End If
            ElseIf iIdx = 26 Then
                If sStartCharacter <= tKokyakuInf.sKanaName.Substring(0, 1) And _
                    sEndCharacter >= tKokyakuInf.sKanaName.Substring(0, 1) Then
                    bCondition = True
                End If
            ElseIf tKokyakuInf.sKanaName.StartsWith(sEtc) Then
                bCondition = True
            End If

            If bCondition = True Then
                sArrLst.Add(New clsKokyakuInfo(tKokyakuInf.sKokyakuNo, tKokyakuInf.sKokyakuName))
                bRet = True
            End If

        Next

        Return bRet
    End Function

    '顧客情報を設定する 2011/01/13
    '戻り値：True -> 設定成功 , False -> 設定失敗
    Public Function SetKokyakuInfo(ByRef sKokyakuInfo As KOKYAKU, ByRef sArrKokyaku As ArrayList) As Boolean
        ' Updates the first customer with the same sKokyakuNo or, if none exists, appends a new
        ' one. In both cases it returns True.
        Dim i As Integer
        Dim tKokyakuInf As KOKYAKU = Nothing
        Dim bRet As Boolean = False
        Dim bDone As Boolean = False
        For i = 0 To (sArrKokyaku.Count - 1)
            tKokyakuInf = CType(sArrKokyaku.Item(i), KOKYAKU)
            If sKokyakuInfo.sKokyakuNo = tKokyakuInf.sKokyakuNo Then
                tKokyakuInf.sKokyakuName = sKokyakuInfo.sKokyakuName
                tKokyakuInf.sKanaName = sKokyakuInfo.sKanaName
                tKokyakuInf.sSetti = sKokyakuInfo.sSetti
                tKokyakuInf.sYuubin = sKokyakuInfo.sYuubin
                tKokyakuInf.sJyuusyo = sKokyakuInfo.sJyuusyo
                tKokyakuInf.sTel1 = sKokyakuInfo.sTel1
                tKokyakuInf.sTel2 = sKokyakuInfo.sTel2
                tKokyakuInf.sMail = sKokyakuInfo.sMail
                tKokyakuInf.sPanelMaker = sKokyakuInfo.sPanelMaker
                tKokyakuInf.sPanelKata = sKokyakuInfo.sPanelKata
                tKokyakuInf.sPawakonMaker = sKokyakuInfo.sPawakonMaker
                tKokyakuInf.sTourokubi = sKokyakuInfo.sTourokubi
                tKokyakuInf.sSettibi = sKokyakuInfo.sSettibi
                ' RemoveAt followed by Insert at the same index writes the changed tKokyakuInf
                ' back at the same position, so the list order and the CSV order are kept.
                sArrKokyaku.RemoveAt(i)
                sArrKokyaku.Insert(i, tKokyakuInf)
                bDone = True
                bRet = True
                Exit For
            End If
        Next i

        ' A new customer is appended at the end of the list with every field copied, including
        ' sKokyakuNo.
        If Not bDone Then
            '新規作成
            tKokyakuInf = New KOKYAKU
            tKokyakuInf.sKokyakuNo = sKokyakuInfo.sKokyakuNo
            tKokyakuInf.sKokyakuName = sKokyakuInfo.sKokyakuName
            tKokyakuInf.sKanaName = sKokyakuInfo.sKanaName
            tKokyakuInf.sSetti = sKokyakuInfo.sSetti
            tKokyakuInf.sYuubin = sKokyakuInfo.sYuubin
            tKokyakuInf.sJyuusyo = sKokyakuInfo.sJyuusyo
            tKokyakuInf.sTel1 = sKokyakuInfo.sTel1
            tKokyakuInf.sTel2 = sKokyakuInfo.sTel2
            tKokyakuInf.sMail = sKokyakuInfo.sMail
            tKokyakuInf.sPanelMaker = sKokyakuInfo.sPanelMaker
            tKokyakuInf.sPanelKata = sKokyakuInfo.sPanelKata
            tKokyakuInf.sPawakonMaker = sKokyakuInfo.sPawakonMaker
            tKokyakuInf.sTourokubi = sKokyakuInfo.sTourokubi
            tKokyakuInf.sSettibi = sKokyakuInfo.sSettibi
            sArrKokyaku.Add(tKokyakuInf)
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Returns True only when the in-memory upsert succeeds and USER.CSV is then saved.
    ''' </summary>
    Public Function UpdateKokyaku(ByVal tKokyaku As KOKYAKU, ByRef sArrKokyaku As ArrayList, ByRef sMsg As String) As Boolean
        Dim bRet As Boolean = False

        If SetKokyakuInfo(tKokyaku, sArrKokyaku) Then
            If SaveKokyakuTbl(sArrKokyaku) Then
                bRet = True
            End If
        End If
        Return bRet

    End Function

    '顧客情報を削除する 2011/01/14
    Public Function DeleteKokyakuInf(ByRef sKokyakuCode As String, ByRef sArrKokyaku As ArrayList) As Boolean
        ' Removes the first customer whose number equals sKokyakuCode and saves. It returns False
        ' when none matches or the save fails. Measurement records that point to that code are not
        ' touched.
        Dim i As Integer
        Dim tKokyakuInf As KOKYAKU
        Dim bRet As Boolean = False

        '顧客情報マトリックス内容を探す
        For i = 0 To (sArrKokyaku.Count - 1)
            tKokyakuInf = CType(sArrKokyaku.Item(i), KOKYAKU)
            If sKokyakuCode = tKokyakuInf.sKokyakuNo Then
                sArrKokyaku.RemoveAt(i)
                '元のファイルを更新する
                If SaveKokyakuTbl(sArrKokyaku) Then
                    bRet = True
                End If
                Exit For
            End If
        Next

        Return bRet

    End Function

    '顧客情報の最大顧客コードを取得する 2011/01/14
    Public Function GetKokyakuMaxCode(ByRef sCode As String, ByRef sArrKokyaku As ArrayList) As Boolean
        ' Reports the highest existing customer number, not the next free one. An empty list gives
        ' iMax 0.
        Dim i As Integer
        Dim iMax As Integer = 0
        Dim tKokyakuInf As KOKYAKU
        Dim bRet As Boolean = False

        '顧客情報マトリックスの大きいコードを探す
        For i = 0 To (sArrKokyaku.Count - 1)
            tKokyakuInf = CType(sArrKokyaku.Item(i), KOKYAKU)
            ' Integer.Parse throws on a customer number that is not an integer, and that exception
            ' escapes this method.
            If iMax < Integer.Parse(tKokyakuInf.sKokyakuNo) Then
                iMax = Integer.Parse(tKokyakuInf.sKokyakuNo)
            End If
        Next
        ' The format pads to at least four digits: 12 becomes "0012", and 12345 keeps all five
        ' digits as "12345".
        sCode = iMax.ToString("000#")
        bRet = True

        Return bRet
    End Function


    'パネル情報を取得する 2011/01/14
    '引数に顧客諸元を条件にパネル情報を取得する
    Public Function GetPanelInfo(ByRef sPanelInfo As PANEL, ByRef sArrPanel As ArrayList) As Boolean
        ' Fills maker and the four f* values in sPanelInfo from the first panel with the same
        ' sPanelKata. When none matches it returns False and leaves sPanelInfo unchanged.
        Dim i As Integer
        Dim tPanel As PANEL
        Dim bRet As Boolean = False

        'パネル情報マトリックスから行を取得する
        For i = 0 To (sArrPanel.Count - 1)
            tPanel = CType(sArrPanel.Item(i), PANEL)
            If sPanelInfo.sPanelKata = tPanel.sPanelKata Then
                sPanelInfo.sPanelMaker = tPanel.sPanelMaker
                sPanelInfo.fTanraku = tPanel.fTanraku
                sPanelInfo.fKaihou = tPanel.fKaihou
                sPanelInfo.fTyokuretu = tPanel.fTyokuretu
                sPanelInfo.fKyokusen = tPanel.fKyokusen
                bRet = True
                Exit For
            End If
        Next
        Return bRet
    End Function

    '2011/05/09
    'パネル情報を取得する 2011/01/14
    '引数にメーカーコードを条件にパネル情報を取得する
    Public Function GetPanelInfo(ByRef sMakerCode As String, ByRef sArrPanelOut As ArrayList, ByRef sArrPanelIn As ArrayList) As Boolean
        ' Appends to sArrPanelOut every panel whose sPanelMaker equals sMakerCode, and returns
        ' True if any was added. The output list is not cleared first.
        Dim i As Integer
        Dim tPanel As PANEL
        Dim bRet As Boolean = False

        'パネル情報マトリックスから行を取得する
        For i = 0 To (sArrPanelIn.Count - 1)
            tPanel = CType(sArrPanelIn.Item(i), PANEL)
            If sMakerCode = tPanel.sPanelMaker Then
                sArrPanelOut.Add(sArrPanelIn(i))
                bRet = True
            End If

        Next
        Return bRet
    End Function

    ''' <summary>
    ''' Like the sPanelKata overload of GetPanelInfo, but it writes into a separate tPanelInf and
    ''' also copies sPanelKata itself.
    ''' </summary>
    Public Function GetPanelInfKatasiki(ByVal sPanelCode As String, ByRef tPanelInf As PANEL, ByRef sArrPanel As ArrayList) As Boolean
        Dim i As Integer
        Dim tPanel As PANEL
        Dim bRet As Boolean = False

        'パネル情報は検索パネル情報か確認
        For i = 0 To (sArrPanel.Count - 1)
            tPanel = CType(sArrPanel.Item(i), PANEL)
            If sPanelCode = tPanel.sPanelKata Then
                tPanelInf.sPanelKata = tPanel.sPanelKata
                tPanelInf.sPanelMaker = tPanel.sPanelMaker
                tPanelInf.fTanraku = tPanel.fTanraku
                tPanelInf.fKaihou = tPanel.fKaihou
                tPanelInf.fTyokuretu = tPanel.fTyokuretu
                tPanelInf.fKyokusen = tPanel.fKyokusen
                bRet = True
                Exit For
            End If
        Next
        Return bRet

    End Function

    'パネル情報を設定する 2011/01/14
    '戻り値：True -> 設定成功 , False -> 設定失敗
    Public Function SetPanelInfo(ByRef sPanelInfo As PANEL, ByRef sArrPanel As ArrayList) As Boolean
        ' Upsert keyed by sPanelKata: the first match gets its maker and f* fields replaced in
        ' place, and otherwise a new panel is appended. It always returns True.
        Dim i As Integer
        Dim tPanel As PANEL = Nothing
        Dim bRet As Boolean = False
        Dim bDone As Boolean = False
        For i = 0 To (sArrPanel.Count - 1)
            tPanel = CType(sArrPanel.Item(i), PANEL)
            If sPanelInfo.sPanelKata = tPanel.sPanelKata Then
                tPanel.sPanelMaker = sPanelInfo.sPanelMaker
                tPanel.fTanraku = sPanelInfo.fTanraku
                tPanel.fKaihou = sPanelInfo.fKaihou
                tPanel.fTyokuretu = sPanelInfo.fTyokuretu
                tPanel.fKyokusen = sPanelInfo.fKyokusen
                sArrPanel.RemoveAt(i)
                sArrPanel.Insert(i, tPanel)
                bRet = True
                bDone = True
                Exit For
            End If
        Next i

        If Not bDone Then
            '新規作成
            tPanel = New PANEL
            tPanel.sPanelKata = sPanelInfo.sPanelKata
            tPanel.sPanelMaker = sPanelInfo.sPanelMaker
            tPanel.fTanraku = sPanelInfo.fTanraku
            tPanel.fKaihou = sPanelInfo.fKaihou
            tPanel.fTyokuretu = sPanelInfo.fTyokuretu
            tPanel.fKyokusen = sPanelInfo.fKyokusen
            sArrPanel.Add(tPanel)
            bRet = True

        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Returns True only when the upsert succeeds and PANEL.CSV is then saved.
    ''' </summary>
    Public Function UpdatePanel(ByVal tPanel As PANEL, ByRef sArrPanel As ArrayList, ByRef sMsg As String) As Boolean
        Dim bRet As Boolean = False

        'パネル情報更新
        If SetPanelInfo(tPanel, sArrPanel) Then
            If SavePanelTbl(sArrPanel) Then
                bRet = True
            End If
        End If
        Return bRet

    End Function

    'パネル情報を削除する 2011/01/14
    Public Function DeletePanelInf(ByRef sPanelType As String, ByRef sArrPanel As ArrayList) As Boolean
        ' Removes the first panel whose sPanelKata equals sPanelType and saves. Exit For is needed
        ' for the same reason as in DeleteKeisokuKanri.
        Dim i As Integer
        Dim tPanel As PANEL
        Dim bRet As Boolean = False

        'パネル情報内容を探す
        For i = 0 To (sArrPanel.Count - 1)
            tPanel = CType(sArrPanel.Item(i), PANEL)
            If sPanelType = tPanel.sPanelKata Then
                sArrPanel.RemoveAt(i)
                '元のファイルを更新する
                If SavePanelTbl(sArrPanel) Then
                    bRet = True
                End If
                Exit For
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' Sets sMakerCodeTo as the maker of the first panel with the given sPanelKata and saves. It
    ''' returns False when no panel matches or the save fails.
    ''' </summary>
    Public Function ChangePanelMaker(ByRef sPanelType As String, ByVal sMakerCodeFrom As String, _
            ByVal sMakerCodeTo As String, ByRef sArrPanel As ArrayList) As Boolean
        Dim i As Integer
        Dim tPanel As PANEL = Nothing
        Dim bRet As Boolean = False
        'パネル情報内容を探す
        For i = 0 To (sArrPanel.Count - 1)
            tPanel = CType(sArrPanel.Item(i), PANEL)
            If sPanelType = tPanel.sPanelKata Then
                tPanel.sPanelMaker = sMakerCodeTo
                sArrPanel.RemoveAt(i)
                sArrPanel.Insert(i, tPanel)
                '元のファイルを更新する
                If SavePanelTbl(sArrPanel) Then
                    bRet = True
                End If
                Exit For
            End If
        Next

        Return bRet

    End Function

    'パネルメーカーの最大コードを取得する 2011/01/14
    Public Function GetMakerMaxCode(ByRef sCode As String, ByRef sArrMaker As ArrayList) As Boolean
        ' Same approach as GetKokyakuMaxCode applied to maker codes: the current maximum is
        ' formatted as "000#". A non-numeric code throws.
        Dim i As Integer
        Dim iMax As Integer = 0
        Dim tPanelMaker As PANEL_MAKER
        Dim bRet As Boolean = False

        'パネルメーカーマトリックスの大きいコードを探す
        For i = 0 To (sArrMaker.Count - 1)
            tPanelMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            If iMax < Integer.Parse(tPanelMaker.sPanelMaker) Then
                iMax = Integer.Parse(tPanelMaker.sPanelMaker)
            End If
        Next
        sCode = iMax.ToString("000#")
        bRet = True

        Return bRet
    End Function

    'パネルメーカー名を設定する 2011/05/10
    Public Function SetPanelMakerName(ByRef sArrLst As clsPanelMakerList, ByRef sArrMaker As ArrayList) As Boolean
        ' Appends a clsPanelMakerInfo with code and name for every maker in file order. It returns
        ' True only when the maker list is non-empty, and sArrLst is not cleared first.
        Dim i As Integer
        Dim tMaker As PANEL_MAKER
        Dim bRet As Boolean = False

        'パネルメーカーマトリックスから行を取得する
        For i = 0 To (sArrMaker.Count - 1)
            tMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            sArrLst.Add(New clsPanelMakerInfo(tMaker.sPanelMaker, tMaker.sPanelMakerName))
            bRet = True
        Next

        Return bRet
    End Function


    'パネルメーカー情報を取得する 2011/01/14
    '引き数のキーコードに該当するパネルメーカー情報を取得する
    Public Function GetMakerInfo(ByRef sMakerInfo As PANEL_MAKER, ByRef sArrMaker As ArrayList) As Boolean
        ' Fills sMakerInfo.sPanelMakerName from the first maker with the same code. When none
        ' matches it returns False and leaves the name unchanged.
        Dim i As Integer
        Dim tMaker As PANEL_MAKER
        Dim bRet As Boolean = False

        'パネルメーカーマトリックスから行を取得する
        For i = 0 To (sArrMaker.Count - 1)
            tMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            If sMakerInfo.sPanelMaker = tMaker.sPanelMaker Then
                sMakerInfo.sPanelMakerName = tMaker.sPanelMakerName
                bRet = True
                Exit For
            End If
        Next
        Return bRet
    End Function

    'パネルメーカー情報を取得する 2011/01/14
    '引き数のキーコードに該当するパネルメーカー情報を取得する
    Public Function GetPanelMakerName(ByVal sPanelCode As String, ByRef sMakerName As String, ByRef sArrMaker As ArrayList) As Boolean
        ' Looks up a maker name by maker code. Despite the parameter name, sPanelCode is compared
        ' with sPanelMaker. sMakerName is set only when a match is found.
        Dim i As Integer
        Dim tMaker As PANEL_MAKER
        Dim bRet As Boolean = False

        'パネルメーカーマトリックスから行を取得する
        For i = 0 To (sArrMaker.Count - 1)
            tMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            If sPanelCode = tMaker.sPanelMaker Then
                sMakerName = tMaker.sPanelMakerName
                bRet = True
                Exit For
            End If
        Next
        Return bRet
    End Function

    'パネルメーカー名存在チェック
    Public Function ChkMakerPanelName(ByVal sPanelName As String, ByRef sArrMaker As ArrayList) As Boolean
        ' Returns True when any maker already has this exact name, compared with case and padding.
        ' The check is by name, not by code.
        Dim i As Integer
        Dim tMaker As PANEL_MAKER
        Dim bRet As Boolean = False

        'パネルメーカーマトリックスから行を取得する
        For i = 0 To (sArrMaker.Count - 1)
            tMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            If sPanelName = tMaker.sPanelMakerName Then
                bRet = True
                Exit For
            End If
        Next

        Return bRet
    End Function


    'パネルメーカー情報を設定する 2011/01/14
    '戻り値：True -> 設定成功 , False -> 設定失敗
    Public Function SetMakerInfo(ByRef sMakerInfo As PANEL_MAKER, ByRef sArrMaker As ArrayList) As Boolean
        ' Upsert keyed by maker code: an existing entry gets its name replaced at the same index,
        ' and otherwise a new entry is appended. It always returns True.
        Dim i As Integer
        Dim tMaker As PANEL_MAKER = Nothing
        Dim bRet As Boolean = False
        Dim bDone As Boolean = False

        'パネルメーカーマトリックスから行を取得する
        For i = 0 To (sArrMaker.Count - 1)
            tMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            If sMakerInfo.sPanelMaker = tMaker.sPanelMaker Then
                tMaker.sPanelMakerName = sMakerInfo.sPanelMakerName
                '一覧を更新する
                sArrMaker.RemoveAt(i)
                sArrMaker.Insert(i, tMaker)
                bDone = True
                bRet = True
                Exit For
            End If
        Next i
        If Not bDone Then
            '新規作成
            tMaker = New PANEL_MAKER
            tMaker.sPanelMaker = sMakerInfo.sPanelMaker
            tMaker.sPanelMakerName = sMakerInfo.sPanelMakerName
            sArrMaker.Add(tMaker)
            bRet = True
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Returns True only when the maker upsert succeeds and MAKER.CSV is then saved.
    ''' </summary>
    Public Function UpdateMaker(ByVal tMaker As PANEL_MAKER, ByRef sArrMaker As ArrayList, ByRef sMsg As String) As Boolean
        Dim bRet As Boolean = False

        'パネルメーカー更新
        If SetMakerInfo(tMaker, sArrMaker) Then
            If SaveMakerTbl(sArrMaker) Then
                bRet = True
            End If
        End If

        Return bRet

    End Function

    'パネルメーカー情報を削除する 2011/01/14
    Public Function DeleteMakerInf(ByRef sMakerType As String, ByRef sArrMaker As ArrayList) As Boolean
        ' Removes the first maker with the given code and saves. Panels that still carry that
        ' maker code are not changed.
        Dim i As Integer
        Dim tMaker As PANEL_MAKER
        Dim bRet As Boolean = False

        '内容を探す
        For i = 0 To (sArrMaker.Count - 1)
            tMaker = CType(sArrMaker.Item(i), PANEL_MAKER)
            If sMakerType = tMaker.sPanelMaker Then
                sArrMaker.RemoveAt(i)
                '元のファイルを更新する
                If SaveMakerTbl(sArrMaker) Then
                    bRet = True
                End If
                Exit For
            End If
        Next

        Return bRet
    End Function

    'STC_fileTableのコレクションに項目を設定する
    Public Function SetSTCTbl(ByRef sArrSTCData As clsSTCDataList) As Boolean
        ' Reloads the STC list from STC_FILE.CSV in the STC folder next to the DATA folder,
        ' clearing it first. It returns True only when pfReadStcData reports success.
        Dim cCsvIO As New clsFileIO
        Dim bRet As Boolean = False
        '変数初期化
        Dim sPath As String = System.IO.Path.Combine(Application.StartupPath & "\..\STC", "STC_FILE.CSV")

        'STCファイル情報のクリア
        sArrSTCData.Clear()
        'STCファイル情報のロード
        If cCsvIO.pfReadStcData(sPath, sArrSTCData) Then
            bRet = True
        End If

        Return bRet
    End Function

End Class
