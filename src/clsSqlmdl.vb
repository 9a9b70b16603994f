' Wraps the program's SQL statements against the customer, panel maker, panel and measurement
' record tables behind methods that return Boolean. Each method builds its SQL by string
' concatenation, with caller strings passed through SqlText. It then gives the text to the one
' clsDBO instance: GetDataSet for reads and NoQueExecuteNonQuerySC for writes. Results come back
' through ByRef parameters. When the clsDBO call itself fails, most methods copy clsDBO's
' LastErrInf and ErrMsg into this class's public fields, so a False return means either a failure
' or simply no matching row. The save methods count matching rows first and then choose INSERT or
' UPDATE. The Windows Forms import supplies Application.StartupPath and the CheckBox parameter
' type.
Imports System.Windows.Forms

Public Class clsSqlmdl

    '直近のエラーメッセージ
    Public LastErrInf As String
    ''' <summary>
    ''' ErrMsg and LastErrInf above are only written after a failed clsDBO call and are never reset
    ''' when a call succeeds. Check the Boolean result before reading them, because they may still
    ''' hold text from an earlier failure.
    ''' </summary>
    Public ErrMsg As String

    ''' <summary>
    ''' The single data-access object shared by every method. Its connection string and DBMS type
    ''' are set once in New, so all queries from one clsSqlmdl instance go through the same
    ''' settings.
    ''' </summary>
    Private clsDBO As clsDbAccess

    Public Sub New()
        ' New must run before any method, because every method dereferences clsDBO. The connection
        ' string comes from clsDefine.P_DBMS_CONNECTION_STRING.
        clsDBO = New clsDbAccess
        clsDBO.DbConnectionStr = clsDefine.P_DBMS_CONNECTION_STRING
        '新しいデータベース
        clsDBO.DBMSType = clsDefine.P_DBMS_TYPE_MSSQL
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal. For example, ab'c
    ''' becomes ab''c, and the statement then reads '...ab''c...'. Text without quotes passes
    ''' through unchanged.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        ' Nothing is returned as it is, because calling Replace on Nothing would throw a
        ' NullReferenceException. When it is concatenated into the SQL, Nothing behaves as an
        ' empty string.
        If sValue Is Nothing Then
            Return sValue
        End If
        Return sValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the highest 顧客番号 as a string in sCode. It returns True whenever the query gives back
    ''' a row. On a query failure it returns False and copies the error fields, leaving sCode
    ''' untouched.
    ''' </summary>
    Public Function GetKokyakuMaxCode(ByRef sCode As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String

        GetKokyakuMaxCode = False

        sSQL = "SELECT MAX(顧客番号) AS 顧客番号 "
        sSQL = sSQL & "FROM M_顧客情報 "
        sSQL = sSQL & "ORDER BY 顧客番号 "

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then
                ' MAX over an empty table still returns one row holding NULL, so this branch
                ' covers an empty customer table and reports "0000".
                If IsDBNull(ds.Tables(0).Rows(0)("顧客番号")) Then
                    sCode = "0000"
                Else
                    sCode = ds.Tables(0).Rows(0)("顧客番号")
                End If
                GetKokyakuMaxCode = True
            End If

        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Appends one "番号,名称" string per matching customer to sArrLst, sorted by 顧客仮名名称. The list must
    ''' already be created by the caller and is not cleared here, so repeated calls accumulate
    ''' entries.
    ''' </summary>
    Public Function GetKokyakuName(ByVal iIdx As Integer, ByRef sArrLst As ArrayList) As Boolean
        Dim clsDefine As New clsDefine
        Dim ds As New DataSet
        Dim i As Integer
        Dim sSQL As String
        Dim sKana As String

        GetKokyakuName = False

        ' The LIKE pattern is taken as it stands from clsDefine.P_KANA_PARA at position iIdx, so
        ' iIdx must be a valid index into that table.
        sKana = clsDefine.P_KANA_PARA(iIdx)
        sSQL = "SELECT 顧客番号, 顧客名称 "
        sSQL = sSQL & "FROM M_顧客情報 "
        sSQL = sSQL & "WHERE 顧客仮名名称 LIKE '" & sKana & "' "
        ' Only for iIdx 9, rows whose 顧客仮名名称 begins with ｦ are added to the match through an OR.
        If iIdx = 9 Then
            sSQL = sSQL & " OR 顧客仮名名称 LIKE 'ｦ%' "
        End If
        sSQL = sSQL & "ORDER BY 顧客仮名名称"
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Each entry joins code and name with a comma. A caller splitting on the first
                    ' comma gets the code back, even if the name itself contains commas.
                    sArrLst.Add(ds.Tables(0).Rows(i)("顧客番号") & "," & ds.Tables(0).Rows(i)("顧客名称"))
                Next
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
        ' True is returned even when no customer matched. False only comes from a failed query.
        GetKokyakuName = True
    End Function

    ''' <summary>
    ''' Looks up the customer whose code is already in tKokyaku.sKokyakuNo and overwrites the
    ''' structure's fields from the first row. With no match it returns False and leaves the
    ''' structure as passed.
    ''' </summary>
    Public Function GetKokyakuInf(ByRef tKokyaku As clsDefine.KOKYAKU) As Boolean
        Dim clsDefine As New clsDefine
        Dim ds As New DataSet
        Dim sSQL As String

        GetKokyakuInf = False

        sSQL = "SELECT * "
        sSQL = sSQL & "FROM M_顧客情報 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(tKokyaku.sKokyakuNo) & "'"
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then
                ' These columns are assigned without a DBNull check, so they are expected to hold
                ' values. Only 設置日 is checked.
                tKokyaku.sKokyakuNo = ds.Tables(0).Rows(0)("顧客番号")
                tKokyaku.sKokyakuName = ds.Tables(0).Rows(0)("顧客名称")
                tKokyaku.sKanaName = ds.Tables(0).Rows(0)("顧客仮名名称")
                tKokyaku.sSetti = ds.Tables(0).Rows(0)("設置場所")
                ' A NULL 設置日 becomes "", which mirrors UpdateKokyaku writing NULL for a blank
                ' sSettibi.
                If Not IsDBNull(ds.Tables(0).Rows(0)("設置日")) Then
                    tKokyaku.sSettibi = ds.Tables(0).Rows(0)("設置日")
                Else
                    tKokyaku.sSettibi = ""
                End If

                tKokyaku.sYuubin = ds.Tables(0).Rows(0)("郵便番号")
                tKokyaku.sJyuusyo = ds.Tables(0).Rows(0)("住所")
                tKokyaku.sTel1 = ds.Tables(0).Rows(0)("電話番号１")
                tKokyaku.sTel2 = ds.Tables(0).Rows(0)("電話番号２")
                tKokyaku.sMail = ds.Tables(0).Rows(0)("メールアドレス")
                tKokyaku.sPanelMaker = ds.Tables(0).Rows(0)("パネルメーカーコード")
                tKokyaku.sPanelKata = ds.Tables(0).Rows(0)("パネル型式")
                tKokyaku.sPawakonMaker = ds.Tables(0).Rows(0)("パワコンメーカー")
                tKokyaku.sTourokubi = ds.Tables(0).Rows(0)("登録日")

                GetKokyakuInf = True
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Saves tKokyaku in two steps. It counts rows with the same 顧客番号, then runs an UPDATE when at
    ''' least one exists, or an INSERT otherwise. A failure of the count query fills LastErrInf and
    ''' ErrMsg but leaves sMsg empty. A failure of the write sets sMsg only.
    ''' </summary>
    Public Function UpdateKokyaku(tKokyaku As clsDefine.KOKYAKU, ByRef sMsg As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim iP As Integer
        Dim sComd As String = ""

        UpdateKokyaku = False

        ' sMsg is cleared first so that the caller sees "" after success or after a failed count
        ' query.
        sMsg = ""

        ' COUNT(*) always yields exactly one row, even when nothing matches, so the value in 件数
        ' alone decides between INSERT and UPDATE.
        sSQL = "SELECT COUNT(*) AS 件数 "
        sSQL = sSQL & "FROM M_顧客情報 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(tKokyaku.sKokyakuNo) & "'"

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then

                ' With the single count row, this loop runs once. For example, 件数 = 1 selects
                ' UPDATE and 件数 = 0 selects INSERT.
                For iP = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(iP)("件数") > 0 Then
                        sComd = "UPDATE"
                    Else
                        sComd = "INSERT"
                    End If
                Next
            Else
                ' Reached only when the count query returns no row at all.
                sMsg = "顧客情報 登録時エラー"
                Exit Function
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

        Select Case sComd
            Case "INSERT"
                ' The INSERT has no column list, so its 14 values must follow the table's column
                ' order exactly: the code first, then the same fields in the same order as the
                ' UPDATE branch below.
                sSQL = "INSERT INTO M_顧客情報 VALUES( "
                sSQL = sSQL & "'" & SqlText(tKokyaku.sKokyakuNo) & "', "
                sSQL = sSQL & "'" & SqlText(tKokyaku.sKokyakuName) & "', "
                sSQL = sSQL & "'" & SqlText(tKokyaku.sKanaName) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sSetti) & "',"
                ' Trim requires sSettibi to be non-Nothing. A blank or whitespace-only date is
                ' stored as SQL NULL rather than as an empty string.
                If tKokyaku.sSettibi.Trim <> "" Then
                    sSQL = sSQL & "'" & SqlText(tKokyaku.sSettibi) & "',"
                Else
                    sSQL = sSQL & "NULL,"
                End If
                sSQL = sSQL & "'" & SqlText(tKokyaku.sYuubin) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sJyuusyo) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sTel1) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sTel2) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sMail) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sPanelMaker) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sPanelKata) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sPawakonMaker) & "',"
                sSQL = sSQL & "'" & SqlText(tKokyaku.sTourokubi) & "')"
                If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
                    UpdateKokyaku = True
                Else
                    sMsg = "顧客情報 新規登録時、エラー発生"
                End If
            Case "UPDATE"
                ' 顧客番号 is used only in the WHERE clause, so an UPDATE never changes a customer's
                ' code.
                sSQL = "UPDATE M_顧客情報 SET "
                sSQL = sSQL & "顧客名称 = '" & SqlText(tKokyaku.sKokyakuName) & "', "
                sSQL = sSQL & "顧客仮名名称 = '" & SqlText(tKokyaku.sKanaName) & "', "
                sSQL = sSQL & "設置場所 = '" & SqlText(tKokyaku.sSetti) & "', "
                If tKokyaku.sSettibi.Trim <> "" Then
                    sSQL = sSQL & "設置日 = '" & SqlText(tKokyaku.sSettibi) & "',"
                Else
                    sSQL = sSQL & "設置日 = NULL,"
                End If
                sSQL = sSQL & "郵便番号 = '" & SqlText(tKokyaku.sYuubin) & "', "
                sSQL = sSQL & "住所 = '" & SqlText(tKokyaku.sJyuusyo) & "', "
                sSQL = sSQL & "電話番号１ = '" & SqlText(tKokyaku.sTel1) & "', "
                sSQL = sSQL & "電話番号２ = '" & SqlText(tKokyaku.sTel2) & "', "
                sSQL = sSQL & "メールアドレス = '" & SqlText(tKokyaku.sMail) & "', "
                sSQL = sSQL & "パネルメーカーコード = '" & SqlText(tKokyaku.sPanelMaker) & "', "
                sSQL = sSQL & "パネル型式 = '" & SqlText(tKokyaku.sPanelKata) & "', "
                sSQL = sSQL & "パワコンメーカー = '" & SqlText(tKokyaku.sPawakonMaker) & "', "
                sSQL = sSQL & "登録日 = '" & SqlText(tKokyaku.sTourokubi) & "' "
                sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(tKokyaku.sKokyakuNo) & "'"
                If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
                    UpdateKokyaku = True
                Else
                    sMsg = "顧客情報 更新時、エラー発生"
                End If
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Deletes the customer row by code. The number of rows actually deleted is not checked. Rows
    ''' in T_計測管理 for that customer are not touched here; CheckKeisokuKanri reports whether any
    ''' exist.
    ''' </summary>
    Public Function DeleteKokyakuInf(ByVal sKokyakuCode As String) As Boolean

        DeleteKokyakuInf = False

        Dim sSQL As String

        sSQL = "DELETE FROM  M_顧客情報 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(sKokyakuCode) & "'"
        If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
            DeleteKokyakuInf = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function


    ''' <summary>
    ''' Appends "code,name" entries for every panel maker, ordered by パネルメーカーコード, to a list the
    ''' caller has already created. It returns True even when the table is empty.
    ''' </summary>
    Public Function SetPanelMakerName(ByRef sArrLst As ArrayList) As Boolean
        Dim clsDefine As New clsDefine
        Dim ds As New DataSet
        Dim i As Integer
        Dim sSQL As String

        SetPanelMakerName = False

        sSQL = "SELECT パネルメーカーコード, パネルメーカー名称 "
        sSQL = sSQL & "FROM M_パネルメーカー "
        sSQL = sSQL & "ORDER BY パネルメーカーコード"
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    sArrLst.Add(ds.Tables(0).Rows(i)("パネルメーカーコード") & "," & ds.Tables(0).Rows(i)("パネルメーカー名称"))
                Next
            End If
            SetPanelMakerName = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Returns True when at least one maker has exactly the name sPanelName. False covers both no
    ''' match and a failed query, and only the failed query updates the error fields.
    ''' </summary>
    Public Function ChkMakerPanelName(ByVal sPanelName As String) As Boolean
        Dim ds As New DataSet
        Dim i As Integer
        Dim sSQL As String

        ChkMakerPanelName = False

        sSQL = "SELECT COUNT(*) AS 件数 "
        sSQL = sSQL & "FROM M_パネルメーカー "
        sSQL = sSQL & "WHERE パネルメーカー名称 = '" & SqlText(sPanelName) & "'"

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(i)("件数") > 0 Then
                        ChkMakerPanelName = True
                    End If
                Next
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Saves a panel maker in two steps, using the same count-then-choose pattern as UpdateKokyaku,
    ''' keyed on パネルメーカーコード. On the update path only the name changes.
    ''' </summary>
    Public Function UpdatePanelMaker(ByVal sPanelCode As String, ByVal sPanelName As String, ByRef sMsg As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim iP As Integer
        Dim sComd As String = ""

        UpdatePanelMaker = False

        sMsg = ""

        sSQL = "SELECT COUNT(*) AS 件数 "
        sSQL = sSQL & "FROM M_パネルメーカー "
        sSQL = sSQL & "WHERE パネルメーカーコード = '" & SqlText(sPanelCode) & "'"

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then

                For iP = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(iP)("件数") > 0 Then
                        sComd = "UPDATE"
                    Else
                        sComd = "INSERT"
                    End If
                Next
            Else
                sMsg = "コード登録チェック時エラー"
                Exit Function
            End If

        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

        Select Case sComd
            Case "INSERT"
                ' The two values are inserted in table column order: the code, then the name.
                sSQL = "INSERT INTO M_パネルメーカー VALUES( '"
                sSQL = sSQL & SqlText(sPanelCode) & "','" & SqlText(sPanelName) & "')"
                If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
                    UpdatePanelMaker = True
                Else
                    sMsg = "パネルメーカー 新規登録時、エラー発生"
                End If
            Case "UPDATE"
                sSQL = "UPDATE M_パネルメーカー SET "
                sSQL = sSQL & "パネルメーカー名称 = '" & SqlText(sPanelName) & "' "
                sSQL = sSQL & "WHERE パネルメーカーコード = '" & SqlText(sPanelCode) & "'"
                If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
                    UpdatePanelMaker = True
                Else
                    sMsg = "パネルメーカー 更新時、エラー発生"
                End If
            Case Else
        End Select
    End Function


    ''' <summary>
    ''' Puts the maker name for sPanelCode into sMakerName. When no row matches, it returns False
    ''' and sMakerName keeps its previous value.
    ''' </summary>
    Public Function GetPanelMakerName(ByVal sPanelCode As String, ByRef sMakerName As String) As Boolean
        Dim clsDefine As New clsDefine
        Dim ds As New DataSet
        Dim sSQL As String

        GetPanelMakerName = False

        sSQL = "SELECT パネルメーカー名称 "
        sSQL = sSQL & "FROM M_パネルメーカー "
        sSQL = sSQL & "WHERE パネルメーカーコード = '" & SqlText(sPanelCode) & "'"
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                sMakerName = ds.Tables(0).Rows(0)("パネルメーカー名称")
                GetPanelMakerName = True
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Saves panel data in two steps, keyed only on パネル形式. The count decides between INSERT and
    ''' UPDATE, as in the other save methods.
    ''' </summary>
    Public Function UpdatePanelKatasiki(PanelInf As clsDefine.PANEL, ByRef sMsg As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim iP As Integer
        Dim sComd As String = ""

        UpdatePanelKatasiki = False

        sMsg = ""

        sSQL = "SELECT COUNT(*) AS 件数 "
        sSQL = sSQL & "FROM M_パネル情報 "
        sSQL = sSQL & "WHERE パネル形式 = '" & SqlText(PanelInf.sPanelKata) & "'"

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then

            If ds.Tables(0).Rows.Count >= 1 Then

                For iP = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(iP)("件数") > 0 Then
                        sComd = "UPDATE"
                    Else
                        sComd = "INSERT"
                    End If
                Next
            Else
                sMsg = "パネル型式 登録時エラー"
                Exit Function
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

        Select Case sComd
            Case "INSERT"
                sSQL = "INSERT INTO M_パネル情報 VALUES( '"
                sSQL = sSQL & SqlText(PanelInf.sPanelKata) & "','" & SqlText(PanelInf.sPanelMaker) & "',"
                ' The four numbers are concatenated without quotes, so they arrive as numeric
                ' literals. A -1 that GetPanelInf used for NULL would be stored here as -1.
                sSQL = sSQL & PanelInf.fTanraku & "," & PanelInf.fKaihou & "," & PanelInf.fTyokuretu & "," &
                        PanelInf.fKyokusen & ")"

                If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
                    UpdatePanelKatasiki = True
                Else
                    sMsg = "パネル情報 新規登録時、エラー発生"
                End If
            Case "UPDATE"
                ' The UPDATE leaves パネルメーカーコード unchanged. Moving a model to another maker goes
                ' through ChangePanelMaker instead.
                sSQL = "UPDATE M_パネル情報 SET "
                sSQL = sSQL & "短絡電流 = " & PanelInf.fTanraku & ", "
                sSQL = sSQL & "開放電圧 = " & PanelInf.fKaihou & ", "
                sSQL = sSQL & "直列抵抗 = " & PanelInf.fTyokuretu & ", "
                sSQL = sSQL & "曲線因子 = " & PanelInf.fKyokusen & " "
                sSQL = sSQL & "WHERE パネル形式 = '" & SqlText(PanelInf.sPanelKata) & "'"

                If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
                    UpdatePanelKatasiki = True
                Else
                    sMsg = "パネル情報 更新時、エラー発生"
                End If
            Case Else
        End Select
    End Function


    ''' <summary>
    ''' Changes a model's maker code from sFromCode to sToCode. Only a row whose current code equals
    ''' sFromCode is changed. The number of affected rows is not checked, so a model that is absent
    ''' or held by another maker still gives whatever the execute call returns.
    ''' </summary>
    Public Function ChangePanelMaker(sPanelKata As String, sFromCode As String, sToCode As String) As Boolean
        Dim sSQL As String

        ChangePanelMaker = False

        sSQL = "UPDATE M_パネル情報 SET "
        sSQL = sSQL & "パネルメーカーコード = '" & SqlText(sToCode) & "' "
        sSQL = sSQL & "WHERE パネル形式 = '" & SqlText(sPanelKata) & "' AND "
        sSQL = sSQL & "パネルメーカーコード = '" & SqlText(sFromCode) & "'"
        If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
            ChangePanelMaker = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function


    ''' <summary>
    ''' sPanelCode is matched against the パネル形式 column, so it must carry a model value, not a maker
    ''' code.
    ''' </summary>
    Public Function DeletePanelInf(sPanelCode As String) As Boolean
        Dim sSQL As String

        DeletePanelInf = False

        sSQL = "DELETE FROM  M_パネル情報 "
        sSQL = sSQL & "WHERE パネル形式 = '" & SqlText(sPanelCode) & "'"
        If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
            DeletePanelInf = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Collects every panel row for one maker code into tPanelInf, with iCount as the number
    ''' filled. It returns True only when at least one row was found.
    ''' </summary>
    Public Function GetPanelInf(sMakerCode As String, ByRef tPanelInf() As clsDefine.PANEL, ByRef iCount As Integer) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer

        GetPanelInf = False

        sSQL = "SELECT * FROM M_パネル情報 "
        sSQL = sSQL & "WHERE パネルメーカーコード ='" & SqlText(sMakerCode) & "'"
        ' iCount is reset before the query. With zero rows, tPanelInf keeps whatever the caller
        ' passed, and only iCount = 0 tells the caller that nothing was filled.
        iCount = 0

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' The array grows by one element per row, so after three rows it holds indices
                    ' 0 to 2 and iCount is 3. A larger array passed in ends up cut down to the row
                    ' count.
                    ReDim Preserve tPanelInf(iCount)
                    With tPanelInf(iCount)
                        .sPanelKata = ds.Tables(0).Rows(i)("パネル形式")
                        .sPanelMaker = ds.Tables(0).Rows(i)("パネルメーカーコード")
                        ' A NULL numeric column is reported as -1, so callers must treat -1 as
                        ' "not set" for all four values.
                        If IsDBNull(ds.Tables(0).Rows(i)("短絡電流")) = True Then
                            .fTanraku = -1
                        Else
                            .fTanraku = ds.Tables(0).Rows(i)("短絡電流")
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("開放電圧")) Then
                            .fKaihou = -1
                        Else
                            .fKaihou = ds.Tables(0).Rows(i)("開放電圧")
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("直列抵抗")) Then
                            .fTyokuretu = -1
                        Else
                            .fTyokuretu = ds.Tables(0).Rows(i)("直列抵抗")
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("曲線因子")) Then
                            .fKyokusen = -1
                        Else
                            .fKyokusen = ds.Tables(0).Rows(i)("曲線因子")
                        End If
                    End With
                    iCount = iCount + 1
                    GetPanelInf = True
                Next
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Fills one PANEL structure for the model sPanelCode, using the first matching row and the
    ''' same -1 convention for NULL numbers. With no match it returns False and leaves tPanelInf
    ''' unchanged.
    ''' </summary>
    Public Function GetPanelInfKatasiki(sPanelCode As String, ByRef tPanelInf As clsDefine.PANEL) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String

        GetPanelInfKatasiki = False

        sSQL = "SELECT * FROM M_パネル情報 "
        sSQL = sSQL & "WHERE パネル形式 ='" & SqlText(sPanelCode) & "'"
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                tPanelInf.sPanelKata = ds.Tables(0).Rows(0)("パネル形式")
                tPanelInf.sPanelMaker = ds.Tables(0).Rows(0)("パネルメーカーコード")

                If IsDBNull(ds.Tables(0).Rows(0)("短絡電流")) Then
                    tPanelInf.fTanraku = -1
                Else
                    tPanelInf.fTanraku = ds.Tables(0).Rows(0)("短絡電流")
                End If
                If IsDBNull(ds.Tables(0).Rows(0)("開放電圧")) Then
                    tPanelInf.fKaihou = -1
                Else
                    tPanelInf.fKaihou = ds.Tables(0).Rows(0)("開放電圧")
                End If
                If IsDBNull(ds.Tables(0).Rows(0)("直列抵抗")) Then
                    tPanelInf.fTyokuretu = -1
                Else
                    tPanelInf.fTyokuretu = ds.Tables(0).Rows(0)("直列抵抗")
                End If
                If IsDBNull(ds.Tables(0).Rows(0)("曲線因子")) Then
                    tPanelInf.fKyokusen = -1
                Else
                    tPanelInf.fKyokusen = ds.Tables(0).Rows(0)("曲線因子")
                End If
                GetPanelInfKatasiki = True
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Finds measurement records with the given 計測日 and ファイル名称 under any customer. The customer
    ''' name comes from a correlated subquery against M_顧客情報.
    ''' </summary>
    Public Function ChkKeisokuKanri(sDir As String, sName As String, ByRef sKokyakuName As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer

        ChkKeisokuKanri = False

        sSQL = "SELECT 顧客番号 , "
        sSQL = sSQL & "(SELECT 顧客名称 FROM M_顧客情報 WHERE T_計測管理.顧客番号 = M_顧客情報.顧客番号) AS 顧客名称 "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & "WHERE 計測日 = '" & SqlText(sDir) & "' AND ファイル名称 = '" & SqlText(sName) & "' "
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' When several records match, each pass overwrites sKokyakuName, so the name
                    ' from the last returned row wins.
                    sKokyakuName = ds.Tables(0).Rows(i)("顧客名称")
                    ChkKeisokuKanri = True
                Next
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
    End Function


    ''' <summary>
    ''' Stores a CSV file's content in T_計測管理 with INSERT ... SELECT FROM OPENROWSET(BULK ...,
    ''' SINGLE_BLOB). That form reads the file on the SQL Server side, so the path must be reachable
    ''' from the database server.
    ''' </summary>
    Public Function MakeKeisokuKanriData(sKanriNo As String, sDir As String, sName As String) As Boolean
        Dim sPath As String
        Dim sSQL As String
        Dim sSyubetu As String

        MakeKeisokuKanriData = False

        ' The file path is built as the CSV folder one level above the program's startup folder,
        ' followed by sDir and then sName.
        sPath = Application.StartupPath & "\..\CSV\"
        sPath = sPath & sDir & "\" & sName

        ' 種別 is the two characters that sit just before the last six. For example, "abcdAB12.csv"
        ' has length 12, so Substring(4, 2) gives "AB". A name shorter than eight characters
        ' throws an ArgumentOutOfRangeException.
        sSyubetu = sName.Substring(sName.Length - 8, 2)

        sSQL = "INSERT INTO T_計測管理 (顧客番号, 計測日, ファイル名称, ＣＳＶファイル, 種別, 登録日) "
        sSQL = sSQL & "SELECT "
        sSQL = sSQL & "'" & SqlText(sKanriNo) & "' AS 顧客番号, "
        sSQL = sSQL & "'" & SqlText(sDir) & "' AS 計測日, "
        sSQL = sSQL & "'" & SqlText(sName) & "' AS ファイル名称, "
        ' SINGLE_BLOB returns the whole file as one value in a column named BULKCOLUMN, which is
        ' what fills ＣＳＶファイル.
        sSQL = sSQL & "BULKCOLUMN AS ＣＳＶファイル, "
        sSQL = sSQL & "'" & SqlText(sSyubetu) & "' AS 種別, "
        ' 登録日 is the client's current date, formatted as yyyy/MM/dd.
        sSQL = sSQL & "'" & Today.ToString("yyyy/MM/dd") & "' AS 登録日 "
        sSQL = sSQL & "FROM OPENROWSET(BULK N'" & SqlText(sPath) & "',SINGLE_BLOB) AS ＣＳＶファイル"

        If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
            MakeKeisokuKanriData = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            ' Unlike the other methods, a failure here also shows ErrMsg in a message box before
            ' returning False.
            MsgBox(ErrMsg.ToString)
            Exit Function
        End If

    End Function


    ''' <summary>
    ''' Returns the 計測日 and ファイル名称 of every record for one customer in two parallel arrays, ordered
    ''' by date and then by file name.
    ''' </summary>
    Public Function GetKeisokuKanriKok(sKanriNo As String, ByRef sDate As String(), ByRef sName As String()) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim j As Integer = 0

        GetKeisokuKanriKok = False

        sSQL = "SELECT 計測日 ,ファイル名称 "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(sKanriNo) & "' "
        sSQL = sSQL & "ORDER BY 計測日, ファイル名称"
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Both arrays are resized together, so index j refers to the same record in
                    ' each of them.
                    ReDim Preserve sDate(j)
                    ReDim Preserve sName(j)
                    sDate(j) = ds.Tables(0).Rows(i)("計測日")
                    sName(j) = ds.Tables(0).Rows(i)("ファイル名称")
                    j = j + 1
                Next
            End If
            ' Returns True even with no records. In that case the arrays are left exactly as the
            ' caller passed them.
            GetKeisokuKanriKok = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Deletes the one record identified by customer, 計測日 and ファイル名称. The ByRef parameters are only
    ''' read, never changed.
    ''' </summary>
    Public Function DeleteKeisokuKanri(sKanriNo As String, ByRef sDate As String, ByRef sFileName As String) As Boolean
        Dim sSQL As String

        DeleteKeisokuKanri = False

        sSQL = "DELETE FROM T_計測管理 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(sKanriNo) & "' AND "
        sSQL = sSQL & "計測日 = '" & SqlText(sDate) & "' AND "
        sSQL = sSQL & "ファイル名称 = '" & SqlText(sFileName) & "' "
        If clsDBO.NoQueExecuteNonQuerySC(sSQL) = True Then
            DeleteKeisokuKanri = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Returns True when any customer already has a record with this 計測日 and ファイル名称. The customer
    ''' code plays no part in the check.
    ''' </summary>
    Public Function chkTourokuSumi(sDir As String, sName As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim iP As Integer

        chkTourokuSumi = False

        sSQL = "SELECT COUNT(*) AS 件数 "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & "WHERE 計測日 = '" & SqlText(sDir) & "' AND "
        sSQL = sSQL & "ファイル名称 = '" & SqlText(sName) & "' "

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For iP = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(iP)("件数") > 0 Then
                        chkTourokuSumi = True
                    End If
                Next
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Marks the days of a month that have measurements. For each 計測日 that matches the LIKE pattern
    ''' sMonthPtn, "●" is written into sarkeisoku at the day's position. The array is not resized or
    ''' cleared here, so the caller must supply it already sized and blanked.
    ''' </summary>
    Public Function GetKeisokuMonth(sCode As String, sMonthPtn As String, ByRef sarkeisoku As String()) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim sWHERE As String
        Dim sDate As String
        Dim iIdx As Integer
        Dim i As Integer

        GetKeisokuMonth = False

        ' An empty sCode drops the customer filter, so records from every customer are marked.
        If sCode = "" Then
            sWHERE = "WHERE 計測日 LIKE '" & SqlText(sMonthPtn) & "' "
        Else
            sWHERE = "WHERE 顧客番号 = '" & SqlText(sCode) & "' AND 計測日 LIKE '" & SqlText(sMonthPtn) & "' "
        End If

        sSQL = "SELECT 計測日 "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & sWHERE
        sSQL = sSQL & "ORDER BY 計測日"

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    sDate = ds.Tables(0).Rows(i)("計測日")
                    ' Characters 6 and 7 of 計測日 are converted implicitly to an Integer.
                    ' Non-numeric text there throws an InvalidCastException.
                    iIdx = sDate.Substring(6, 2)
                    ' The day is 1-based and the array is 0-based: a value whose characters 6 and
                    ' 7 are "15" marks element 14. Several records on the same day just write the
                    ' same mark again.
                    sarkeisoku(iIdx - 1) = "●"
                Next
            End If
            GetKeisokuMonth = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Same output as GetKeisokuKanriKok, but without an ORDER BY, so the order of the rows is
    ''' whatever the server returns.
    ''' </summary>
    Public Function GetKeisokuKanri(sKanriNo As String, ByRef sDate As String(), ByRef sName As String()) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim j As Integer = 0

        GetKeisokuKanri = False

        sSQL = "SELECT 計測日 ,ファイル名称 "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(sKanriNo) & "' "
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ReDim Preserve sDate(j)
                    ReDim Preserve sName(j)
                    sDate(j) = ds.Tables(0).Rows(i)("計測日")
                    sName(j) = ds.Tables(0).Rows(i)("ファイル名称")
                    j = j + 1
                Next
            End If
            GetKeisokuKanri = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Returns code, date and file name for every record whose 計測日 is at or before sSiteibi, in
    ''' three parallel arrays ordered only by customer code.
    ''' </summary>
    Public Function GetKeisokuKanriDate(sSiteibi As String, ByRef sCode As String(), ByRef sDate As String(), ByRef sName As String()) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim j As Integer = 0

        GetKeisokuKanriDate = False

        sSQL = "SELECT 顧客番号, 計測日 ,ファイル名称 "
        sSQL = sSQL & "FROM T_計測管理 "
        ' This is a string comparison, so it matches chronological order only if sSiteibi and 計測日
        ' share a format that sorts correctly as text.
        sSQL = sSQL & "WHERE 計測日 <= '" & SqlText(sSiteibi) & "' "
        sSQL = sSQL & "ORDER BY 顧客番号 "

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ReDim Preserve sCode(j)
                    ReDim Preserve sDate(j)
                    ReDim Preserve sName(j)
                    sCode(j) = ds.Tables(0).Rows(i)("顧客番号")
                    sDate(j) = ds.Tables(0).Rows(i)("計測日")
                    sName(j) = ds.Tables(0).Rows(i)("ファイル名称")
                    j = j + 1
                Next
            End If
            GetKeisokuKanriDate = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Returns True when the customer has at least one record in T_計測管理. It returns False for none,
    ''' or for a failed query.
    ''' </summary>
    Public Function CheckKeisokuKanri(sKanriNo As String) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String

        CheckKeisokuKanri = False

        sSQL = "SELECT COUNT(*) AS 件数 "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & "WHERE 顧客番号 = '" & SqlText(sKanriNo) & "' "
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                If ds.Tables(0).Rows(0)("件数") > 0 Then
                    CheckKeisokuKanri = True
                End If
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Works in two modes. A non-blank sKanriNo lists that customer's records by date and file
    ''' name. Otherwise a non-blank sDate lists that day's records ordered by kana name. One of the
    ''' two must be non-blank, because the ORDER BY sits inside sWHERE, and both must be non-Nothing
    ''' for Trim.
    ''' </summary>
    Public Function GetKeisokuKanriSyousai(sKanriNo As String, sDate As String, ByRef tKeisoku() As clsDefine.KEISOKU) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim iIdx As Integer
        Dim sWHERE As String = ""

        GetKeisokuKanriSyousai = False

        If sKanriNo.Trim <> "" Then
            ' Clearing sDate gives customer mode priority. Without it, the date block below would
            ' overwrite the customer filter.
            sDate = ""
            sWHERE = "T_計測管理.顧客番号 = '" & SqlText(sKanriNo) & "' "
            sWHERE = sWHERE & "ORDER BY 計測日, ファイル名称 "
        End If

        ' Because sDate was cleared above when a customer code was given, this block runs only in
        ' date mode.
        If sDate.Trim <> "" Then
            sWHERE = "T_計測管理.計測日 = '" & SqlText(sDate) & "' "
            sWHERE = sWHERE & "ORDER BY 顧客仮名名称 "
        End If

        sSQL = "SELECT T_計測管理.顧客番号 AS 顧客番号, "
        sSQL = sSQL & "T_計測管理.計測日 AS 計測日, "
        sSQL = sSQL & "T_計測管理.ファイル名称 AS ファイル名称, "
        sSQL = sSQL & "T_計測管理.種別 AS 種別, "
        sSQL = sSQL & "M_顧客情報.顧客名称 AS 顧客名称, "
        sSQL = sSQL & "M_顧客情報.顧客仮名名称 AS 顧客仮名名称, "
        sSQL = sSQL & "M_顧客情報.パネル型式 AS パネル型式, "
        sSQL = sSQL & "M_顧客情報.パネルメーカーコード AS パネルメーカーコード "
        sSQL = sSQL & "FROM T_計測管理 "
        ' The INNER JOIN drops any measurement record whose customer is not in M_顧客情報.
        sSQL = sSQL & "INNER JOIN dbo.M_顧客情報 "
        sSQL = sSQL & "ON T_計測管理.顧客番号 = M_顧客情報.顧客番号 "
        sSQL = sSQL & "WHERE "
        sSQL = sSQL & sWHERE

        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                iIdx = 0
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ReDim Preserve tKeisoku(iIdx)
                    tKeisoku(iIdx).sCode = ds.Tables(0).Rows(i)("顧客番号")
                    tKeisoku(iIdx).sKeisokubi = ds.Tables(0).Rows(i)("計測日")
                    tKeisoku(iIdx).sFileName = ds.Tables(0).Rows(i)("ファイル名称")
                    tKeisoku(iIdx).sKanjiName = ds.Tables(0).Rows(i)("顧客名称")
                    tKeisoku(iIdx).sSyubetu = ds.Tables(0).Rows(i)("種別")
                    tKeisoku(iIdx).sKanaName = ds.Tables(0).Rows(i)("顧客仮名名称")
                    ' When パネル型式 is NULL, both model and maker are set to "". The maker code is
                    ' read only when a model exists.
                    If IsDBNull(ds.Tables(0).Rows(i)("パネル型式")) Then
                        tKeisoku(iIdx).sKatasiki = ""
                        tKeisoku(iIdx).sPanelMaker = ""
                    Else
                        tKeisoku(iIdx).sKatasiki = ds.Tables(0).Rows(i)("パネル型式")
                        tKeisoku(iIdx).sPanelMaker = ds.Tables(0).Rows(i)("パネルメーカーコード")
                    End If
                    iIdx = iIdx + 1
                Next
            End If
            GetKeisokuKanriSyousai = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function


    ''' <summary>
    ''' Lists records comparable with the one in tKihon: records with the same 種別, from customers
    ''' whose panel model matches tKihon.sKatasiki. They are limited to tKihon's customer when the
    ''' check box is ticked. The record that tKihon itself names is removed from the result.
    ''' </summary>
    Public Function GetKeisokuKanriHikaku(chkKokyaku As CheckBox, tKihon As clsDefine.SENTAKU, ByRef tKeisoku() As clsDefine.KEISOKU) As Boolean
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim iIdx As Integer
        ' tKeisoku1 starts with one empty element, so index 0 always exists for the check after
        ' the loop.
        Dim tKeisoku1(0) As clsDefine.KEISOKU

        GetKeisokuKanriHikaku = False

        sSQL = ""
        sSQL = sSQL & "SELECT "
        sSQL = sSQL & "AA.顧客番号, "
        sSQL = sSQL & "T_計測管理.計測日, "
        sSQL = sSQL & "T_計測管理.ファイル名称, "
        sSQL = sSQL & "T_計測管理.種別, "
        sSQL = sSQL & "AA.パネル型式, "
        sSQL = sSQL & "AA.パネルメーカーコード,"
        sSQL = sSQL & "AA.顧客名称, "
        sSQL = sSQL & "AA.顧客仮名名称 "
        sSQL = sSQL & "FROM "
        sSQL = sSQL & "( SELECT "
        sSQL = sSQL & "  M_顧客情報.顧客番号, "
        sSQL = sSQL & "  M_顧客情報.パネル型式, "
        sSQL = sSQL & "  M_顧客情報.パネルメーカーコード,"
        sSQL = sSQL & "  M_顧客情報.顧客名称, "
        sSQL = sSQL & "  M_顧客情報.顧客仮名名称 "
        sSQL = sSQL & "  FROM M_顧客情報 "
        sSQL = sSQL & "  WHERE "
        ' Only the Checked state of the CheckBox is read, and it decides whether the subquery also
        ' filters by customer code.
        If chkKokyaku.Checked Then
            sSQL = sSQL & "  M_顧客情報.顧客番号 = '" + SqlText(tKihon.sKokyakuCode) + "' AND "
        End If
        sSQL = sSQL & "  M_顧客情報.パネル型式 = '" + SqlText(tKihon.sKatasiki) + "' "
        sSQL = sSQL & ") AA "
        sSQL = sSQL & "INNER JOIN T_計測管理 ON AA.顧客番号 = T_計測管理.顧客番号 "
        ' The filter on 種別 applies to the joined measurement records, not to the customer subquery
        ' AA.
        sSQL = sSQL & "WHERE T_計測管理.種別 = '" + SqlText(tKihon.sSyubetu) + "' "
        sSQL = sSQL & "ORDER BY T_計測管理.計測日, T_計測管理.ファイル名称 "


        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                iIdx = 0
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ReDim Preserve tKeisoku1(iIdx)
                    tKeisoku1(iIdx).sCode = ds.Tables(0).Rows(i)("顧客番号")
                    tKeisoku1(iIdx).sKeisokubi = ds.Tables(0).Rows(i)("計測日")
                    tKeisoku1(iIdx).sFileName = ds.Tables(0).Rows(i)("ファイル名称")
                    tKeisoku1(iIdx).sKanjiName = ds.Tables(0).Rows(i)("顧客名称")
                    tKeisoku1(iIdx).sSyubetu = ds.Tables(0).Rows(i)("種別")
                    tKeisoku1(iIdx).sKanaName = ds.Tables(0).Rows(i)("顧客仮名名称")
                    If IsDBNull(ds.Tables(0).Rows(i)("パネル型式")) Then
                        tKeisoku1(iIdx).sKatasiki = ""
                        tKeisoku1(iIdx).sPanelMaker = ""
                    Else
                        tKeisoku1(iIdx).sKatasiki = ds.Tables(0).Rows(i)("パネル型式")
                        tKeisoku1(iIdx).sPanelMaker = ds.Tables(0).Rows(i)("パネルメーカーコード")
                    End If
                    iIdx = iIdx + 1
                Next

                ' A Nothing sCode at index 0 would mean that no row was copied into tKeisoku1.
                If tKeisoku1(0).sCode Is Nothing = False Then
                    iIdx = 0
                    For i = 0 To tKeisoku1.Length - 1
                        ' A row is kept unless all three of code, date and file name equal those
                        ' in tKihon. If every row matches tKihon, tKeisoku is left as the caller
                        ' passed it.
                        If (tKeisoku1(i).sCode = tKihon.sKokyakuCode And _
                            tKeisoku1(i).sKeisokubi = tKihon.sKeisokubi And _
                            tKeisoku1(i).sFileName = tKihon.sFileName) = False Then
                            ReDim Preserve tKeisoku(iIdx)
                            tKeisoku(iIdx) = tKeisoku1(i)
                            iIdx = iIdx + 1
                        End If
                    Next
                End If
            End If

            GetKeisokuKanriHikaku = True
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Rebuilds every stored CSV as a file at sPath followed by 計測日 and then ファイル名称, creating
    ''' folders as needed. It returns True only when there was at least one record and all of them
    ''' were written. A folder or delete failure stops the method with a message in sErrMsg, and any
    ''' files already written stay on disk.
    ''' </summary>
    Public Function RecoverCSV(sPath As String, ByRef sErrMsg As String) As Boolean
        Dim clsFileIO As New clsFileIO
        Dim ds As New DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim sDate As String
        Dim sName As String
        Dim p_fs As System.IO.FileStream
        Dim p_bw As System.IO.BinaryWriter

        RecoverCSV = False

        sSQL = "SELECT 計測日, ファイル名称, ＣＳＶファイル "
        sSQL = sSQL & "FROM T_計測管理 "
        sSQL = sSQL & "ORDER BY 計測日, ファイル名称 "
        If clsDBO.GetDataSet(sSQL, ds, "DataSetTable") = True Then
            If ds.Tables(0).Rows.Count >= 1 Then
                ' The base folder is created only when there is at least one record to write.
                If clsFileIO.pfCheckDir(sPath) = False Then
                    If clsFileIO.pfMakeDir(sPath) = False Then
                        sErrMsg = sPath & "　の作成に失敗しました。"
                        GoTo EXIT_PROC
                    End If
                End If

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    sDate = ds.Tables(0).Rows(i)("計測日")
                    sName = ds.Tables(0).Rows(i)("ファイル名称")
                    ' sPath is joined directly to the date, so it must end with a path separator
                    ' for the date folders to land inside it.
                    If clsFileIO.pfCheckDir(sPath & sDate) = False Then
                        If clsFileIO.pfMakeDir(sPath & sDate) = False Then
                            sErrMsg = sPath & sDate & "　の作成に失敗しました。"
                            GoTo EXIT_PROC
                        End If
                    End If

                    ' Any existing file is deleted first, because FileMode.CreateNew throws an
                    ' IOException when the file already exists.
                    If clsFileIO.pfCheckFile(sPath & sDate & "\" & sName) = True Then
                        If clsFileIO.pfDeleteFile(sPath & sDate & "\" & sName) = False Then
                            sErrMsg = sPath & sDate & "\" & sName & "　の削除に失敗しました。"
                            GoTo EXIT_PROC
                        End If
                    End If

                    p_fs = New System.IO.FileStream(sPath & sDate & "\" & sName, System.IO.FileMode.CreateNew)
                    p_bw = New System.IO.BinaryWriter(p_fs)
                    Try
                        ' Late binding picks the Write overload from the runtime type of the
                        ' column value. For a byte array, that writes the raw bytes with no length
                        ' prefix. Exceptions are not caught here; Finally only closes the writer
                        ' and the stream.
                        p_bw.Write(ds.Tables(0).Rows(i)("ＣＳＶファイル"))
                    Finally
                        p_bw.Close()
                        p_fs.Close()
                    End Try
                    p_fs = Nothing
                    p_bw = Nothing
                Next
                ' With zero records, the method falls through with False and an empty sErrMsg.
                RecoverCSV = True
            End If
        Else
            LastErrInf = clsDBO.LastErrInf
            ErrMsg = clsDBO.ErrMsg
        End If

' Every path ends here, including the early exits through GoTo.
EXIT_PROC:
        clsFileIO = Nothing
    End Function


    ''' <summary>
    ''' Returns whatever ClearPoolSC reports on the shared clsDBO. Nothing is copied into LastErrInf
    ''' or ErrMsg when it fails.
    ''' </summary>
    Public Function Disconnect() As Boolean

        Disconnect = False

        If clsDBO.ClearPoolSC = True Then
            Disconnect = True
        End If

    End Function

End Class
