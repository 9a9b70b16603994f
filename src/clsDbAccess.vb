Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' Runs SELECTs through a data adapter, or queued updates in one transaction. On failure,
''' LastErrInf gets the full exception text and ErrMsg gets a short message.
''' </summary>
Public Class clsDbAccess

    Public DBMSType As String
    Public DbConnectionStr As String
    Public LastErrInf As String
    Public ErrMsg As String = ""

    Dim poSQLCol As New Collection

    Dim poOleDa As OleDbDataAdapter
    Dim poOLeCon As OleDbConnection
    Dim poOleTrn As OleDbTransaction
    Dim poOleCmd As OleDbCommand

    Dim poSCDa As SqlClient.SqlDataAdapter
    Dim poSCCon As SqlClient.SqlConnection
    Dim poSCTrn As SqlClient.SqlTransaction
    Dim poSCCmd As SqlClient.SqlCommand
    '############################################################################ 
    ' Function : GetDataSet                                    
    ' 機能     : テーブル抽出 (Select, Join等) を行う 
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function GetDataSet(asSQL As String,
                               ByRef aoDataSet As DataSet,
                               Optional asDataSetName As String = "DataSetTable") As Boolean

        GetDataSet = False
        Try
            ' DBMSType must read 0 (OLE DB) or 1 (SqlClient). Any other number matches neither
            ' case, yet the call still returns True and leaves aoDataSet as passed.
            Select Case DBMSType
                Case clsDefine.P_DBMS_TYPE_ACCESS
                    ' OleDbのアダプタは一度使用したら再使用できない？(ExecuteNonQueryの機能は別のコネクション)
                    poOleDa = Nothing
                    ' Fill opens and closes the adapter's own connection from DbConnectionStr, so
                    ' no open connection is left behind.
                    poOleDa = New OleDbDataAdapter(asSQL, DbConnectionStr)
                    aoDataSet = New DataSet
                    poOleDa.Fill(aoDataSet)
                Case clsDefine.P_DBMS_TYPE_MSSQL
                    poSCCon = Nothing
                    poSCDa = New SqlDataAdapter(asSQL, DbConnectionStr)
                    aoDataSet = New DataSet()
                    poSCDa.Fill(aoDataSet)
            End Select
            GetDataSet = True
        Catch ex As Exception
            LastErrInf = ex.ToString
            ErrMsg = "ＤＢ接続時エラー発生"
        End Try

    End Function
    '############################################################################ 
    ' Function : SqlQueueing                                   
    ' 機能     : ExecuteNonQuery時の実行sql文をコレクション格納 
    '          : この関数のみは DbConnectionStr を変更しない   
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function SqlQueueing(asSQL As String) As Boolean

        ' New された Obj か、ExecuteNonQuery を実行された場合
        If poSQLCol Is Nothing Then
            ' The queue lives until an Execute call clears it, so statements from several calls
            ' add up into one batch.
            poSQLCol = New Collection
        End If

        poSQLCol.Add(asSQL)
        SqlQueueing = True
    End Function
    '############################################################################ 
    ' Function : ExecuteNonQuery                               
    ' 機能     : 更新系のSQL文を実行                           
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function ExecuteNonQuery() As Boolean

        ' Always uses OLE DB, whatever DBMSType holds. All queued statements commit together, or
        ' all roll back.
        ExecuteNonQuery = True

        ' Open, BeginTransaction した後に接続文字を変えると Transactionエラー発生！
        ' 以下の行をループ内に移して Open, Close を繰り返す方法もあり (処理が遅くなる)
        poOLeCon = New OleDbConnection
        poOLeCon.ConnectionString = DbConnectionStr

        Dim lCount As Integer
        ' Reset so the Catch rolls back only a transaction begun in this call. If Open fails, it
        ' stays Nothing.
        poOleTrn = Nothing
        Try
            poOLeCon.Open()
            poOleTrn = poOLeCon.BeginTransaction()

            poOleCmd = New OleDbCommand
            poOleCmd.Connection = poOLeCon
            poOleCmd.Transaction = poOleTrn
            ' コマンド実行タイムアウト時間(5秒)。
            poOleCmd.CommandTimeout = 5
            For lCount = 1 To poSQLCol.Count
                poOleCmd.CommandText = poSQLCol(lCount)
                ' 戻り値は影響を受けた行数
                poOleCmd.ExecuteNonQuery()
            Next lCount
            poOleTrn.Commit()
            poOLeCon.Close()
        Catch ex As Exception
            RollbackTrn(poOleTrn)
            poOLeCon.Close()
            LastErrInf = ex.ToString
            ' lCount is 0 if Open fails and Count + 1 after the loop ends. With 3 queued
            ' statements, a failed Commit leaves lCount = 4, so no statement text is shown.
            If lCount >= 1 AndAlso lCount <= poSQLCol.Count Then
                ErrMsg = "ＤＢ更新エラー : " & poSQLCol(lCount)
            Else
                ErrMsg = "ＤＢ更新エラー : "
            End If
            ExecuteNonQuery = False
        End Try

        ' The queue is cleared even after a rollback, so failed statements must be queued again.
        ' An emptied queue later commits an empty transaction and returns True.
        poSQLCol.Clear()

    End Function

    '############################################################################ 
    ' Function : ExecuteNonQuerySC                             
    ' 機能     : 更新系のSQL文を実行                           
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function ExecuteNonQuerySC() As Boolean

        ' Same as ExecuteNonQuery but over SqlClient. No CommandTimeout is set, so the SqlCommand
        ' default of 30 seconds applies.
        ExecuteNonQuerySC = True

        ' Open, BeginTransaction した後に接続文字を変えると Transactionエラー発生！
        ' 以下の行をループ内に移して Open, Close を繰り返す方法もあり (処理が遅くなる)
        poSCCon = New SqlConnection
        poSCCon.ConnectionString = DbConnectionStr

        Dim i As Integer
        poSCTrn = Nothing
        Try
            poSCCon.Open()
            poSCTrn = poSCCon.BeginTransaction()

            poSCCmd = New SqlCommand
            poSCCmd.Connection = poSCCon
            poSCCmd.Transaction = poSCTrn

            For i = 1 To poSQLCol.Count

                poSCCmd.CommandText = poSQLCol(i)
                ' 戻り値は影響を受けた行数
                poSCCmd.ExecuteNonQuery()
            Next i
            poSCTrn.Commit()

            poSCCon.Close()

        Catch ex As Exception
            RollbackTrn(poSCTrn)
            poSCCon.Close()
            LastErrInf = ex.ToString
            If i >= 1 AndAlso i <= poSQLCol.Count Then
                ErrMsg = "ＤＢ更新エラー : " & poSQLCol(i)
            Else
                ErrMsg = "ＤＢ更新エラー : "
            End If
            ExecuteNonQuerySC = False
        End Try

        poSQLCol.Clear()

    End Function
    '############################################################################ 
    ' Function : NoQueExecuteNonQuerySC                        
    ' 機能     : 更新系のSQL文を実行                           
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function NoQueExecuteNonQuerySC(ByVal sSql As String) As Boolean

        ' Runs one statement in its own transaction and leaves the queue untouched.
        NoQueExecuteNonQuerySC = True

        ' Open, BeginTransaction した後に接続文字を変えると Transactionエラー発生！																							 
        poSCCon = New SqlConnection
        poSCCon.ConnectionString = DbConnectionStr

        poSCTrn = Nothing
        Try
            poSCCon.Open()
            poSCTrn = poSCCon.BeginTransaction()

            poSCCmd = New SqlCommand
            poSCCmd.Connection = poSCCon
            poSCCmd.Transaction = poSCTrn

            poSCCmd.CommandText = sSql
            ' 戻り値は影響を受けた行数
            poSCCmd.ExecuteNonQuery()

            poSCTrn.Commit()

            poSCCon.Close()

        Catch ex As Exception
            RollbackTrn(poSCTrn)
            poSCCon.Close()
            LastErrInf = ex.ToString
            ErrMsg = "ＤＢ更新エラー : " & sSql & " : " & ex.ToString
            NoQueExecuteNonQuerySC = False
        End Try

    End Function
    ''' <summary>
    ''' Rolls back a transaction begun in this call, if any. A broken connection has already ended
    ''' the transaction, and its Rollback throws; that is passed over, so the caller still closes
    ''' the connection and keeps the first error.
    ''' </summary>
    Private Sub RollbackTrn(ByVal trn As IDbTransaction)
        Try
            If trn IsNot Nothing Then trn.Rollback()
        Catch
        End Try
    End Sub
    '############################################################################ 
    ' Function : ClearPoolSC                                    
    ' 機能     : 全てのSQLServerプール接続をクリアする
    '							↑このメソッドはテスト実績なし。特にExecuteNonQuerySC後使用テスト実績なし
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function ClearPoolSC() As Boolean
        ClearPoolSC = False

        poSCCon = New SqlConnection
        poSCCon.ConnectionString = DbConnectionStr

        Try
            ' ClearPool empties only the pool tied to this connection string. Any exception is
            ' swallowed and gives False.
            SqlConnection.ClearPool(poSCCon)
            ClearPoolSC = True
        Catch ex As Exception
        End Try
    End Function
    '############################################################################ 
    ' Function : ErrLog                                        
    ' 機能     : エラーログ書込み                              
    ' 制限事項 : なし                                           
    '############################################################################ 
    Public Function ErrLog(ByVal sConStr As String, ByVal sID As String, ByVal sErr As String)
        ' This overwrites DBMSType and DbConnectionStr on the instance, so later calls here use
        ' sConStr over SqlClient.
        DBMSType = clsDefine.P_DBMS_TYPE_MSSQL
        DbConnectionStr = sConStr
        Dim sSql As String = "INSERT INTO ErrLog VALUES( "
        ' Doubling single quotes keeps the values inside T-SQL literals: it's becomes 'it''s'.
        ' Having no column list means ErrLog must have exactly these three columns, in this order.
        sSql = sSql & "GETDATE(), '" & Replace(sID, "'", "''") & "', '" & Replace(sErr, "'", "''") & "' )"
        ErrLog = NoQueExecuteNonQuerySC(sSql)
    End Function

End Class
