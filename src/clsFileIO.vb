' Wraps folder and file operations, and reads and writes the program's CSV files, returning True
' or False instead of throwing. pfGetDirs and pfGetFiles pass the paths they find through
' pfJoinDir, so every returned path starts with the folder text the caller gave. pfReadCsvData and
' pfWriteCsvData form a round trip for lists of clsDefine structures chosen by a two-letter kind
' code: the writer quotes and escapes through CsvText in UTF-8, and the reader parses the same
' layout. pfReadCsv fills a CsvData from a Shift-JIS measurement file with six header rows, and
' pfReadStcData builds clsSTCData rows from another Shift-JIS file.
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports StringTracerBtypePC.clsDefine
Imports System.Windows.Forms

''' <summary>
''' Every public method catches any exception, shows its message in a message box and returns False.
''' Results come back through ByRef parameters, which keep their old values on failure unless noted.
''' </summary>
Public Class clsFileIO

#Region "ディレクトリ処理関数"
    ''' <summary>
    ''' ディレクトリを移動する関数
    ''' </summary>
    ''' <param name="sFromDir">移動元ディレクトリ</param>
    ''' <param name="sToDir">移動先ディレクトリ</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfMoveDir(ByVal sFromDir As String, ByVal sToDir As String) As Boolean

        ' Directory.Move fails when the target already exists or lies on another volume, and
        ' either case ends here as False after a message.
        Dim bRet As Boolean = False

        Try
            Directory.Move(sFromDir, sToDir)

            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' サブディレクトリを取得する
    ''' (bAllDirは廃止 2013/10/21)
    ''' </summary>
    ''' <param name="sDir">対象のディレクトリ</param>
    ''' <param name="sWildCard">探すパターン</param>
    ''' <param name="sDirOut">サブディレクトリ名</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfGetDirs(ByVal sDir As String, _
                              ByVal sWildCard As String, _
                              ByRef sDirOut() As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' GetDirectories searches only the top level of sDir, so nested folders are not
            ' included.
            Dim sDirs() As String = Directory.GetDirectories(sDir, sWildCard)
            sDirOut = pfJoinDir(sDir, sDirs)
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Returns each found path as the folder passed joined to the rest, as Windows does. Mono
    ''' returns "folder\/name", which breaks callers that cut the name off by the folder's length.
    ''' </summary>
    Private Function pfJoinDir(ByVal sDir As String, ByVal sPaths() As String) As String()
        ' Example: with sDir "C:\A" and a found path "C:\A\B", sHead is "C:\A\", the rest after
        ' four characters is "\B", trimming gives "B", and the result is "C:\A\B".
        Dim sHead As String = If(sDir.EndsWith("\") OrElse sDir.EndsWith("/"), sDir, sDir & Path.DirectorySeparatorChar)
        For i As Integer = 0 To sPaths.Length - 1
            ' Each found path must begin with exactly the text of sDir, since the cut is by sDir's
            ' length and not by matching it.
            sPaths(i) = sHead & sPaths(i).Substring(sDir.Length).TrimStart("\"c, "/"c)
        Next
        ' The array passed in is rewritten in place and returned as the same object.
        Return sPaths
    End Function

    ''' <summary>
    ''' ディレクトリが存在するかチェックする
    ''' </summary>
    ''' <param name="sDir">ディレクトリのパス</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfCheckDir(ByVal sDir As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' Directory.Exists answers False for a missing path and for one it cannot check, so
            ' False here covers both cases.
            If Directory.Exists(sDir) Then
                bRet = True
            End If
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' 新しいディレクトリを作成する
    ''' </summary>
    ''' <param name="sDir">ディレクトリのパス</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfMakeDir(ByVal sDir As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' CreateDirectory also makes any missing parent folders and succeeds when the folder
            ' already exists.
            Directory.CreateDirectory(sDir)
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' ディレクトリを削除する(サブフォルダも含む)
    ''' </summary>
    ''' <param name="sDir">ディレクトリのパス</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfDeleteDir(ByVal sDir As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' The True argument deletes all contents recursively. A missing folder throws and is
            ' reported as False.
            Directory.Delete(sDir, True)
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' ディレクトリをコピーする(サブフォルダも含む)
    ''' </summary>
    ''' <param name="sDirFrom">コピーもとのディレクトリ</param>
    ''' <param name="sDirTo">コピー先のディレクトリ</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfCopyDir(ByVal sDirFrom As String, _
                              ByVal sDirTo As String) As Boolean

        Dim bRet As Boolean = False

        Try
            'もしコピー先のディレクトリがなければ作成する
            If Directory.Exists(sDirTo) = False Then
                Directory.CreateDirectory(sDirTo)
                '属性もコピー
                File.SetAttributes(sDirTo, _
                                   File.GetAttributes(sDirFrom))
            End If

            'コピー先のディレクトリの末尾に"\"をつける
            If sDirTo(sDirTo.Length - 1) <> Path.DirectorySeparatorChar Then
                sDirTo += Path.DirectorySeparatorChar
            End If

            'コピー元のディレクトリにあるファイルをコピー
            Dim sFile As String
            For Each sFile In Directory.GetFiles(sDirFrom)
                ' The True argument overwrites files of the same name that are already in the
                ' target.
                File.Copy(sFile, sDirTo & Path.GetFileName(sFile), True)
            Next

            'コピー元のディレクトリにあるサブディレクトリに対して再帰的に呼び出す
            Dim sDir As String
            For Each sDir In Directory.GetDirectories(sDirFrom)
                ' Each subfolder is copied by a recursive call. A failure there shows its own
                ' message box and ends this copy with False.
                If pfCopyDir(sDir, sDirTo & Path.GetFileName(sDir)) = False Then Return bRet
            Next

            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function
#End Region

#Region "ファイル処理関数"

    ''' <summary>
    ''' ファイルを取得する
    ''' </summary>
    ''' <param name="sDir">対象のディレクトリ</param>
    ''' <param name="sWildCard">探すパターン</param>
    ''' <param name="sFileOut">該当するファイル名</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfGetFiles(ByVal sDir As String, _
                               ByVal sWildCard As String, _
                               ByRef sFileOut() As String) _
                               As Boolean

        Dim bRet As Boolean = False

        Try
            Dim sFiles() As String = _
                Directory.GetFiles(sDir, sWildCard, IO.SearchOption.AllDirectories)
            sFileOut = pfJoinDir(sDir, sFiles)
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' ファイルが存在するかチェックする
    ''' </summary>
    ''' <param name="sFile">ファイルのパス</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfCheckFile(ByVal sFile As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' Like pfCheckDir, a missing file and a path that cannot be checked both give False.
            If File.Exists(sFile) Then
                bRet = True
            End If
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function


    ''' <summary>
    ''' ファイルを削除する
    ''' </summary>
    ''' <param name="sFile">ファイルのパス</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfDeleteFile(ByVal sFile As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' File.Delete does not throw for a file that does not exist, so a missing file still
            ' gives True.
            File.Delete(sFile)
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' ファイルをコピーする
    ''' </summary>
    ''' <param name="sFileFrom">コピーもと</param>
    ''' <param name="sFileTo">コピー先</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfCopyFile(ByVal sFileFrom As String, _
                               ByVal sFileTo As String, _
                               Optional ByVal bMode As Boolean = False) As Boolean

        Dim bRet As Boolean = False

        Try
            ' bMode is the overwrite flag. With the default False, an existing target throws and
            ' the method returns False.
            File.Copy(sFileFrom, sFileTo, bMode)
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet

    End Function

#End Region

    ''' <summary>
    ''' CSVファイルを読み出す
    ''' </summary>
    ''' <param name="csvFileName">入力ファイル名フルパス</param>
    ''' <param name="csvData">出力データ</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfReadCsv(ByVal sType As String, ByVal csvFileName As String, _
                              ByRef csvData As clsDefine.CsvData) As Boolean
        Dim fi As Integer

        Dim iLine As Integer
        Dim bRet As Boolean
        Dim strTimeData As String = ""
        Dim iKeisokuTime As Integer = 0

        bRet = False

        ' Reading order: rows 0 to 5 fill Header1 to Header6, and every later row becomes one
        ' tData element. Row 1 can set a row limit that ends the loop early.
        Dim sr As TextFieldParser = Nothing
        Try
            ' Code page 932 is Shift-JIS, so the file must use that encoding for its Japanese
            ' headers and "点" marker to match.
            sr = New TextFieldParser(csvFileName, _
                    System.Text.Encoding.GetEncoding(932))

            sr.TextFieldType = FieldType.Delimited
            '区切り文字を,とする
            sr.Delimiters = New String() {","}
            sr.HasFieldsEnclosedInQuotes = True
            sr.TrimWhiteSpace = False
            'データが取得出来る間処理を繰り返す
            'データは配列stringsに入っています、
            iLine = 0

            While Not sr.EndOfData  '読み出し

                Dim strings() As String = sr.ReadFields()

                ' iLine counts every row read, so iLine - 6 is the index of a data row in tData.
                Select Case iLine
                    Case 0
                        csvData.Header1 = strings
                    Case 1
                        csvData.Header2 = strings
                        ' Example: a Header2(6) value of "120点" gives iKeisokuTime 120. A value
                        ' without the trailing "点", one whose number does not parse, or a negative
                        ' number leaves it 0, which means no limit.
                        If csvData.Header2(6).Substring(csvData.Header2(6).Length - 1, 1).Equals("点") = True Then
                            If Integer.TryParse(csvData.Header2(6).Replace("点", ""), iKeisokuTime) Then
                                If iKeisokuTime < 0 Then
                                    iKeisokuTime = 0
                                End If
                            Else
                                iKeisokuTime = 0
                            End If
                        Else
                            iKeisokuTime = 0
                        End If
                    Case 2
                        csvData.Header3 = strings
                    Case 3
                        csvData.Header4 = strings
                    Case 4
                        csvData.Header5 = strings
                    Case 5
                        csvData.Header6 = strings
                    Case Else
                        ' ReDim Preserve extends tData by one element and keeps the rows already
                        ' stored.
                        ReDim Preserve csvData.tData(iLine - 6)

                        ' Each of the twelve kinds gets the same 18 slots. Any other sType leaves
                        ' fData unallocated, so the first value assignment throws and the read
                        ' returns False.
                        Select Case sType
                            Case "S1"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "S2"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "S3"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "S4"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "S5"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "S6"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "M1"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "M2"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "M3"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "M4"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "M5"
                                ReDim csvData.tData(iLine - 6).fData(17)
                            Case "M6"
                                ReDim csvData.tData(iLine - 6).fData(17)

                        End Select

                        ' The time text of the first data row is remembered and used for any later
                        ' row whose time cell is blank.
                        If iLine = 6 Then
                            strTimeData = strings(0)
                        End If

                        ' Example: if row 6 has a time and row 7 has an empty first cell, row 7
                        ' gets the same dtTime as row 6.
                        If strings(0).Trim = "" Then
                            csvData.tData(iLine - 6).dtTime = CDate(strTimeData)

                        Else
                            csvData.tData(iLine - 6).dtTime = CDate(strings(0))
                        End If

                        csvData.sDtType = sType

                        Dim fValue As Single = 0
                        ' Column fi goes to slot fi - 1, so columns 1 to 18 fill slots 0 to 17. A
                        ' row with more than 19 fields overruns fData and throws.
                        For fi = 1 To strings.Length - 1
                            If Single.TryParse(strings(fi).Trim, fValue) Then
                                csvData.tData(iLine - 6).fData(fi - 1) = CSng(strings(fi))
                            Else
                                ' A value that does not parse, including an empty cell, is stored
                                ' as -99.9 so that the slot positions stay aligned with the
                                ' columns.
                                csvData.tData(iLine - 6).fData(fi - 1) = -99.9
                            End If
                        Next

                End Select


                iLine = iLine + 1

                ' While header rows are read this is negative, for example -5 after row 0. After
                ' the first data row it is 1.
                csvData.iDtCnt = iLine - 6

                ' Example: with a limit of 120, the loop stops right after the 120th data row,
                ' when iDtCnt reaches 120, even if more rows follow.
                If iKeisokuTime <> 0 Then
                    If csvData.iDtCnt > iKeisokuTime - 1 Then
                        GoTo ExitWhile
                    End If
                End If

            End While

ExitWhile:

            sr.Close()

            bRet = True

        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            If sr IsNot Nothing Then
                sr.Close()
            End If

        End Try

        Return bRet

    End Function


    ''' <summary>
    ''' CSVデータを読み込む
    ''' </summary>
    ''' <param name="csvFileName">CSVファイル名</param>
    ''' <param name="csvData">読み込んだデータが格納される</param>
    ''' <param name="nDataCount">行数</param>
    ''' <param name="nDataColum">列数</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfReadCsvData(ByVal sType As String, ByVal csvFileName As String, _
                              ByRef csvData As ArrayList, ByRef nDataCount As Integer, _
                              ByRef nDataColum As Integer) As Boolean
        ' Parsed rows are appended to csvData, so the list must already exist. It is emptied only
        ' when the file is missing.
        Dim bRet As Boolean = False

        Dim nLine As Integer

        Dim sr As TextFieldParser = Nothing
        Try
            ' UTF-8 matches the encoding that pfWriteCsvData uses, so lists written by that method
            ' read back unchanged.
            sr = New TextFieldParser(csvFileName, _
                    System.Text.Encoding.UTF8)

            sr.TextFieldType = FieldType.Delimited
            '区切り文字を,とする
            sr.Delimiters = New String() {","}
            sr.HasFieldsEnclosedInQuotes = True
            sr.TrimWhiteSpace = False
            'データが取得出来る間処理を繰り返す
            'データは配列stringsに入っています、
            nLine = 0
            While Not sr.EndOfData  '読み出し

                Dim strings() As String = sr.ReadFields()

                ' An unrecognised sType skips every row, and the method still returns True with
                ' the list unchanged.
                Select Case sType
                    Case "MK"
                        Dim csvMk As New clsDefine.PANEL_MAKER

                        ' The extra empty field left by the writer's trailing comma is never
                        ' indexed, because every kind reads fixed column positions.
                        csvMk.sPanelMaker = strings(0)
                        csvMk.sPanelMakerName = strings(1)

                        csvData.Add(csvMk)
                    Case "PL"
                        Dim csvPa As New clsDefine.PANEL

                        csvPa.sPanelKata = strings(0)
                        csvPa.sPanelMaker = strings(1)
                        ' Single.Parse uses the current culture and throws on bad text. Rows added
                        ' before the bad one stay in the list, and the method returns False.
                        csvPa.fTanraku = Single.Parse(strings(2))
                        csvPa.fKaihou = Single.Parse(strings(3))
                        csvPa.fTyokuretu = Single.Parse(strings(4))
                        csvPa.fKyokusen = Single.Parse(strings(5))

                        csvData.Add(csvPa)
                    Case "KO"
                        Dim csvKo As New clsDefine.KOKYAKU

                        ' A "KO" row needs at least 14 fields; a shorter row throws an index error
                        ' and ends the read with False.
                        csvKo.sKokyakuNo = strings(0)
                        csvKo.sKokyakuName = strings(1)
                        csvKo.sKanaName = strings(2)
                        csvKo.sSetti = strings(3)
                        csvKo.sYuubin = strings(4)
                        csvKo.sJyuusyo = strings(5)
                        csvKo.sTel1 = strings(6)
                        csvKo.sTel2 = strings(7)
                        csvKo.sMail = strings(8)
                        csvKo.sPanelMaker = strings(9)
                        csvKo.sPanelKata = strings(10)
                        csvKo.sPawakonMaker = strings(11)
                        csvKo.sTourokubi = strings(12)
                        csvKo.sSettibi = strings(13)

                        csvData.Add(csvKo)
                    Case "SO"
                        Dim csvSo As New clsDefine.KEISOKU_DATA

                        csvSo.sCode = strings(0)
                        csvSo.sKeisokubi = strings(1)
                        csvSo.sFileName = strings(2)
                        csvSo.sSyubetu = strings(3)

                        csvData.Add(csvSo)
                End Select

                nLine = nLine + 1

            End While
            sr.Close()

            bRet = True
        Catch ex As System.IO.FileNotFoundException
            csvData.Clear()
            bRet = True

        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            If sr IsNot Nothing Then
                sr.Close()
            End If

        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' ダブルクォートを二重にして、"..." の中に置けるようにする
    ''' </summary>
    Private Function CsvText(ByVal sValue As String) As String
        ' Nothing is passed through, and the concatenations below then treat it as empty text,
        ' writing "" for that field.
        If sValue Is Nothing Then
            Return sValue
        End If
        ' Example: the value He said "hi" becomes He said ""hi"", which the reader, with quoted
        ' fields enabled, turns back into the original text.
        Return sValue.Replace("""", """""")
    End Function

    ''' <summary>
    ''' CSVデータを書き込む
    ''' </summary>
    ''' <param name="csvFileName">CSVファイル名</param>
    ''' <param name="csvData">読み込んだデータが格納される</param>
    ''' <param name="nDataCount">行数</param>
    ''' <param name="nDataColum">列数</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfWriteCsvData(ByVal sType As String, ByVal csvFileName As String, _
                              ByRef csvData As ArrayList, ByRef nDataCount As Integer, _
                              ByRef nDataColum As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim nLine As Integer
        Dim sTextLine As String
        Dim sTextTotal As String = ""
        Dim DirName As String
        Dim objEnc As System.Text.Encoding
        Dim objWriter As System.IO.StreamWriter = Nothing

        Try
            ' The path must contain a backslash, because everything before the last one is taken
            ' as the folder to create. Without one, Substring throws and the method returns False.
            DirName = csvFileName.Substring(0, csvFileName.LastIndexOf("\"))
            If IO.Directory.Exists(DirName) = False Then
                IO.Directory.CreateDirectory(DirName)
            End If

            'ぜったいUTF-8 SJISだと日本語の行頭に～が入る
            ' The file is written as UTF-8 without a byte order mark.
            objEnc = New Text.UTF8Encoding(False)

            ' False for append means an existing file is replaced completely.
            objWriter = New IO.StreamWriter(csvFileName, False, objEnc)

            sTextTotal = ""

            ' The whole file is built in memory and then written once. Each list item must be the
            ' structure that sType names, or the conversion below throws and nothing is written.
            For nLine = 0 To csvData.Count - 1
                sTextLine = ""
                Select Case sType
                    Case "MK"
                        Dim csvMk As New clsDefine.PANEL_MAKER
                        csvMk = csvData(nLine)
                        ' Every value is wrapped in double quotes, with its own double quotes
                        ' doubled, and followed by a comma. Each line therefore ends with a comma
                        ' and reads back with one extra empty field.
                        sTextLine = sTextLine + """" + CsvText(csvMk.sPanelMaker) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvMk.sPanelMakerName) + ""","
                    Case "PL"
                        Dim csvPa As New clsDefine.PANEL
                        csvPa = csvData(nLine)
                        sTextLine = sTextLine + """" + CsvText(csvPa.sPanelKata) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvPa.sPanelMaker) + ""","
                        ' Numbers are written with ToString in the current culture, which is what
                        ' Single.Parse in pfReadCsvData expects when it reads them back.
                        sTextLine = sTextLine + """" + csvPa.fTanraku.ToString + ""","
                        sTextLine = sTextLine + """" + csvPa.fKaihou.ToString + ""","
                        sTextLine = sTextLine + """" + csvPa.fTyokuretu.ToString + ""","
                        sTextLine = sTextLine + """" + csvPa.fKyokusen.ToString + ""","
                    Case "KO"
                        Dim csvKo As New clsDefine.KOKYAKU
                        csvKo = csvData(nLine)
                        sTextLine = sTextLine + """" + CsvText(csvKo.sKokyakuNo) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sKokyakuName) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sKanaName) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sSetti) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sYuubin) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sJyuusyo) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sTel1) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sTel2) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sMail) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sPanelMaker) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sPanelKata) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sPawakonMaker) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sTourokubi) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvKo.sSettibi) + ""","
                    Case "SO"
                        Dim csvSo As New clsDefine.KEISOKU_DATA
                        csvSo = csvData(nLine)
                        sTextLine = sTextLine + """" + CsvText(csvSo.sCode) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvSo.sKeisokubi) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvSo.sFileName) + ""","
                        sTextLine = sTextLine + """" + CsvText(csvSo.sSyubetu) + ""","
                End Select
                ' Each record ends in CRLF, so an empty list produces an empty file.
                sTextTotal = sTextTotal + sTextLine + vbCrLf
            Next

            ' Closing the writer in Finally flushes this text to disk, and it also releases the
            ' file when an earlier step fails.
            objWriter.Write(sTextTotal)

            bRet = True

        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            If objWriter IsNot Nothing Then
                objWriter.Close()
            End If

        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' 言語リストを読み込む
    ''' </summary>
    ''' <param name="FilePath">言語ファイルのパス名</param>
    ''' <param name="List">リストデータ</param>
    ''' <returns></returns>
    Public Function pfLanguageList(ByVal FilePath As String, ByRef List As ArrayList) As Boolean
        Dim sLine As String = ""
        Dim ListArray As New ArrayList
        Dim bRet As Boolean = False

        Try
            ' Each line is taken as it is, and an empty line still becomes an entry in the list.
            Using rd As New IO.StreamReader(FilePath, System.Text.Encoding.GetEncoding("UTF-8"))

                'ファイルを1行ずつ読み込む
                sLine = rd.ReadLine()

                Do While (Not sLine Is Nothing)

                    ListArray.Add(sLine)

                    '次の行を読み込む
                    sLine = rd.ReadLine()
                Loop

            End Using
            ' List is replaced only after every line has been read, so a failed read leaves the
            ' caller's list as it was.
            List = ListArray
            bRet = True
        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

        Return bRet
    End Function


    ''' <summary>
    ''' STCデータを読み出す
    ''' </summary>
    ''' <param name="csvFileName">入力ファイル名フルパス</param>
    ''' <param name="csvData">出力データ</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function pfReadStcData(ByVal csvFileName As String, ByRef csvData As clsSTCDataList) As Boolean
        ' Rows that pass are appended to csvData, which must already exist. It is cleared only
        ' when the file is missing.
        Dim bRet As Boolean = False

        Dim parser As TextFieldParser = Nothing
        Try
            parser = New TextFieldParser(csvFileName, Encoding.GetEncoding(932))
            Dim fields As String()
            Dim iCnt As Integer

            parser.TextFieldType = FieldType.Delimited

            parser.Delimiters = New String() {","}

            parser.HasFieldsEnclosedInQuotes = True

            parser.TrimWhiteSpace = False

            iCnt = 0

            While Not parser.EndOfData
                fields = parser.ReadFields()

                ' The first three rows, with iCnt 0 to 2, are skipped, and parsing starts from the
                ' fourth row.
                If iCnt > 2 Then
                    Dim stcData As clsSTCData
                    ' A clsSTCData is built from every remaining row, but only those whose State
                    ' is True are added to csvData.
                    stcData = New clsSTCData(fields, 0)
                    If stcData.State = True Then
                        csvData.Add(stcData)
                    End If
                End If

                iCnt = iCnt + 1

            End While

            parser.Close()

            bRet = True

        Catch ex As System.IO.FileNotFoundException
            ' As in pfReadCsvData, a missing file clears the list and still returns True.
            csvData.Clear()
            bRet = True

        Catch ex As System.Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            If parser IsNot Nothing Then
                parser.Close()
            End If

        End Try

        Return bRet
    End Function

End Class
