''' <summary>
''' Gathers the record structures, file and folder names, database settings and search patterns that
''' the rest of the program shares. clsFileIO fills the customer, maker, panel and measurement-list
''' structures from CSV rows and writes them back column by column, and it fills CsvData with
''' DTValue rows from measurement files. The Const members are implicitly Shared, so clsFileIO
''' reaches them through its Imports of clsDefine. The kind and pattern arrays are instance fields
''' and need a clsDefine object. Folder constants are joined to a root by plain concatenation, so
''' whether they end in a separator matters.
''' </summary>
Public Class clsDefine

    ''' <summary>
    ''' Read by pfReadCsvData from a "KO" row, with columns 0 to 13 mapped in declaration order.
    ''' pfWriteCsvData writes them back in the same order, so adding or moving a field means
    ''' changing both methods together.
    ''' </summary>
    Public Structure KOKYAKU
        Dim sKokyakuNo As String
        Dim sKokyakuName As String
        Dim sKanaName As String
        Dim sSetti As String
        Dim sYuubin As String
        Dim sJyuusyo As String
        Dim sTel1 As String
        Dim sTel2 As String
        Dim sMail As String
        Dim sPanelMaker As String
        Dim sPanelKata As String
        Dim sPawakonMaker As String
        Dim sTourokubi As String
        Dim sSettibi As String
    End Structure

    ''' <summary>
    ''' In the "MK" file the code column comes first and the name second, which is the reverse of
    ''' the order the fields are declared in here. pfReadCsvData and pfWriteCsvData both follow the
    ''' file order.
    ''' </summary>
    Public Structure PANEL_MAKER
        Dim sPanelMakerName As String
        Dim sPanelMaker As String
    End Structure

    ''' <summary>
    ''' Columns 0 and 1 of a "PL" row are kept as text. Columns 2 to 5 are parsed into the four
    ''' Single fields, in the order they are declared here.
    ''' </summary>
    Public Structure PANEL
        Dim sPanelKata As String
        Dim sPanelMaker As String
        Dim fTanraku As Single
        Dim fKaihou As Single
        Dim fTyokuretu As Single
        Dim fKyokusen As Single

    End Structure

    Public Structure KEISOKU
        Dim sCode As String
        Dim sKanjiName As String
        Dim sKanaName As String
        Dim sKeisokubi As String
        Dim sFileName As String
        Dim sSyubetu As String
        Dim sKatasiki As String
        Dim sPanelMaker As String
    End Structure

    ''' <summary>
    ''' One "SO" row holds exactly these four columns, in this order. It is read by pfReadCsvData
    ''' and written by pfWriteCsvData.
    ''' </summary>
    Public Structure KEISOKU_DATA
        Dim sCode As String
        Dim sKeisokubi As String
        Dim sFileName As String
        Dim sSyubetu As String
    End Structure

    Public Structure SENTAKU
        Dim sKokyakuCode As String
        Dim sKokyakuName As String
        Dim sKeisokubi As String
        Dim sFileName As String
        Dim sSyubetu As String
        Dim sKatasiki As String
        Dim sPanelMaker As String
    End Structure

    Public Structure DTPara
        Dim dtToDay As Date
        Dim iYear As Integer
        Dim iMonth As Integer
        Dim iDaysInMonth As Integer
        Dim dWeekday As DayOfWeek
    End Structure


    Public Structure GRAXY
        Dim dX_MIN As Double
        Dim dX_MAX As Double

        Dim dY_MIN As Double
        Dim dY_MAX As Double

        Dim dY2_MIN As Double
        Dim dY2_MAX As Double
    End Structure


    Public Structure DTSokutei
        Dim dCrt() As Double '電流
        Dim dVlt() As Double '電圧
    End Structure

    Public Structure DTKijun
        Dim STData() As DTSokutei
    End Structure

    ''' <summary>
    ''' 測定データを格納
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure DTValue
        ''' <summary>
        ''' pfReadCsv takes this from column 0 of a data row. When that cell is blank, it uses the
        ''' time of the first data row instead.
        ''' </summary>
        Dim dtTime As Date
        ''' <summary>
        ''' pfReadCsv allocates 18 slots, indexes 0 to 17. Slot n holds CSV column n+1, and a value
        ''' that does not parse is stored as -99.9.
        ''' </summary>
        Dim fData() As Single
    End Structure

    ''' <summary>
    ''' CSVに格納されているデータ
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure CsvData
        ''' <summary>
        ''' Set by pfReadCsv to the sType it was given, but only once a data row has been read. A
        ''' file with header rows alone leaves it unchanged.
        ''' </summary>
        Dim sDtType As String 'データの型(S1…、M1…)
        ''' <summary>
        ''' After reading, this equals the number of data rows stored in tData, which is the total
        ''' row count minus the six header rows.
        ''' </summary>
        Dim iDtCnt As Integer '測定時間

        ''' <summary>
        ''' Each header array is the raw field list of one of the first six rows. Header2(6) may
        ''' hold a count ending in "点", and pfReadCsv uses that count to cap the number of data rows
        ''' it reads.
        ''' </summary>
        Dim Header1() As String 'ヘッダ1,2,3,4,5,6行目
        Dim Header2() As String
        Dim Header3() As String
        Dim Header4() As String
        Dim Header5() As String
        Dim Header6() As String
        ''' <summary>
        ''' Element 0 is the seventh row of the file. pfReadCsv grows the array one element per row
        ''' and keeps the rows already read.
        ''' </summary>
        Dim tData() As DTValue

    End Structure


    Public Structure GRAPARA_P1
        Dim iST1 As Integer 'ストリングの数
        Dim iST2 As Integer
        Dim iST3 As Integer
        Dim iST4 As Integer
        Dim iIV As Integer '入出力電圧、入出力電流
        Dim iPV As Integer '入力側出力側短放気圧
        Dim iKihon As Integer '基本型
        Dim iKiso As Integer '基数
    End Structure

    Public Structure GRAPARA_VA
        Dim iST1 As Integer 'ストリングの数
        Dim iST2 As Integer
        Dim iST3 As Integer
        Dim iST4 As Integer
        Dim iDenryoku As Integer
        Dim iDenryu As Integer
        Dim iDenatu As Integer
    End Structure

    Public Structure STC_DATA
        Dim iYear As Integer
        Dim iMonth As Integer
        Dim iDay As Integer
        Dim iHoure As Integer
        Dim iMinute As Integer
        Dim iSecond As Integer
        Dim strST() As String
    End Structure


    ''' <summary>
    ''' Ends in a backslash, so a relative folder such as P_CSV_DIR can be appended directly to give
    ''' a path like the root followed by "LIST\".
    ''' </summary>
    Public Const P_A_TYPE_ROOT_DIR As String = "C:\StringTracerPC\" '最初のルート

    ''' <summary>
    ''' P_CSV_DIR, P_CSV_SAVE_DIR, P_LOG_DIR and P_CSV_DATA_DIR end in a backslash.
    ''' P_CSV_UNKNOWN_DIR, P_LANGUAGE_DIR, P_STC_DIR, P_DATA_BACKUP_DIR and P_INIT_DB_DIR do not, so
    ''' a caller joining a file name to any of those must add the separator itself.
    ''' </summary>
    Public Const P_CSV_DIR As String = "LIST\" '登録CSVファイルル格納パス
    Public Const P_CSV_SAVE_DIR As String = "CSV\"
    Public Const P_CSV_UNKNOWN_DIR As String = "UNKNOWN"

    Public Const P_LOG_DIR As String = "LOG\"

    ' 2013－11-02
    Public Const P_CSV_LENGTH As Integer = 12 'CSV日時ファイル名長
    Public Const P_CSV_DIRPTN As String = "????????" 'CSVを格納するディレクトリパターン("20131026"形式)
    ''' <summary>
    ''' Eight "?" wildcards followed by ".CSV", in the form Directory.GetFiles accepts. It is suited
    ''' to pfGetFiles, while P_CSV_DIRPTN alone suits pfGetDirs.
    ''' </summary>
    Public Const P_CSV_SEARCHPTN As String = P_CSV_DIRPTN & ".CSV"

    'Excelマクロファイル各種
    Public Const P_CSV_EXCEL_M_DIR As String = "EXCEL\base.xlsm"
    Public Const P_CSV_EXCEL_W_DIR As String = "EXCEL\work.xlsm"
    Public Const P_CSV_DATA_DIR As String = "DATA\"

    Public Const P_CSV_MAKER As String = "MAKER.CSV" 'メーカーファイル
    Public Const P_CSV_PANEL As String = "PANEL.CSV" 'PanelTypeファイル
    Public Const P_CSV_USER As String = "USER.CSV" 'ユーザーファイル
    Public Const P_CSV_DATA As String = "DATA.CSV" 'データファイル

    Public Const P_LANGUAGE_DIR As String = "LANGUAGE" '言語ファイルディレクトリ
    Public Const P_LANGUAGE_DEF As String = "Language.def" '言語定義ファイル
    Public Const P_STC_DIR As String = "STC" 'ファイル
    Public Const P_CSV_STC As String = "STC_FILE.CSV" 'コード分類ファイル

    ''' <summary>
    ''' These four codes are the sType values that pfReadCsvData and pfWriteCsvData switch on. Any
    ''' other code makes those methods skip every row.
    ''' </summary>
    Public P_CsvFileKind() As String = {"MK", _
                                        "PL", _
                                        "KO", _
                                        "SO"}

    ''' <summary>
    ''' These twelve codes are the sType values pfReadCsv recognises, and it gives each of them an
    ''' 18-slot fData. The array is an instance field, not Shared, unlike the Const members.
    ''' </summary>
    Public P_CsvKind() As String = {"S1", _
                                    "S2", _
                                    "S3", _
                                    "S4", _
                                    "S5", _
                                    "S6", _
                                    "M1", _
                                    "M2", _
                                    "M3", _
                                    "M4", _
                                    "M5", _
                                    "M6"}

    ''' <summary>
    ''' All twelve column constants are 17, which is the same number pfReadCsv passes literally as
    ''' the upper bound of fData.
    ''' </summary>
    Public Const P_ColumS1 As Integer = 17 '日数を除く
    Public Const P_ColumS2 As Integer = 17
    Public Const P_ColumS3 As Integer = 17
    Public Const P_ColumS4 As Integer = 17
    Public Const P_ColumS5 As Integer = 17
    Public Const P_ColumS6 As Integer = 17

    Public Const P_ColumM1 As Integer = 17
    Public Const P_ColumM2 As Integer = 17
    Public Const P_ColumM3 As Integer = 17
    Public Const P_ColumM4 As Integer = 17
    Public Const P_ColumM5 As Integer = 17
    Public Const P_ColumM6 As Integer = 17

    ''' <summary>
    ''' Two selector values for the database kind. Only the second matches the connection settings
    ''' defined below.
    ''' </summary>
    Public Const P_DBMS_TYPE_ACCESS As Integer = 0
    Public Const P_DBMS_TYPE_MSSQL As Integer = 1
    ''' <summary>
    ''' The attached file path must stay equal to DB_PhysicalFileName_Mdf, and the catalog must stay
    ''' equal to DB_DataBaseName. Changing one without the other points the connection at a
    ''' different database from the one the backup and restore names describe.
    ''' </summary>
    Public Const P_DBMS_CONNECTION_STRING As String _
        = ("Data Source=.\SQLEXPRESS;AttachDbFilename=" _
           & "C:\TRACE_PC\MSSQL\TRACE_PC.mdf" _
           & ";Initial Catalog=TRACE_PC;Integrated Security=True")

    ''' <summary>
    ''' The instance, logical and physical names below belong together. The .mdf and .ldf paths sit
    ''' in the same folder that the connection string attaches from.
    ''' </summary>
    Public Const DB_ServerInstanceName As String = (".\SQLEXPRESS")
    Public Const DB_DataBaseName As String = ("TRACE_PC")
    Public Const DB_InitBackupFileName As String = ("TRACE_PC_INIT.bak")
    Public Const DB_LogicalFileName_Mdf As String = ("TRACE_PC")
    Public Const DB_LogicalFileName_Log As String = ("TRACE_PC_log")
    Public Const DB_PhysicalFileName_Mdf As String = ("C:\TRACE_PC\MSSQL\TRACE_PC.mdf")
    Public Const DB_PhysicalFileName_Log As String = ("C:\TRACE_PC\MSSQL\TRACE_PC.ldf")

    Public Const P_DATA_BACKUP_DIR As String = "BACKUP"
    Public Const P_INIT_DB_DIR As String = "INITDB"


    ''' <summary>
    ''' Twelve patterns in SQL LIKE form, each matching values whose first character falls in the
    ''' bracketed range. Entries 0 to 9 cover the half-width katakana rows, entry 10 covers A to Z
    ''' and entry 11 covers digits, so an index picks one search group.
    ''' </summary>
    Public P_KANA_PARA() As String = {"[ｱ-ｵ]%", _
                                      "[ｶ-ｺ]%", _
                                      "[ｻ-ｿ]%", _
                                      "[ﾀ-ﾄ]%", _
                                      "[ﾅ-ﾉ]%", _
                                      "[ﾊ-ﾎ]%", _
                                      "[ﾏ-ﾓ]%", _
                                      "[ﾔ-ﾖ]%", _
                                      "[ﾗ-ﾛ]%", _
                                      "[ﾜ-ﾝ]%", _
                                      "[A-Z]%", _
                                      "[0-9]%"}

    ''' <summary>
    ''' Twenty-seven patterns in the same LIKE form. Entries 0 to 25 match a single leading letter A
    ''' to Z, and entry 26 matches a leading digit.
    ''' </summary>
    Public P_ALPHABET_PARA() As String = {"[A]%", _
                                          "[B]%", _
                                          "[C]%", _
                                          "[D]%", _
                                          "[E]%", _
                                          "[F]%", _
                                          "[G]%", _
                                          "[H]%", _
                                          "[I]%", _
                                          "[J]%", _
                                          "[K]%", _
                                          "[L]%", _
                                          "[M]%", _
                                          "[N]%", _
                                          "[O]%", _
                                          "[P]%", _
                                          "[Q]%", _
                                          "[R]%", _
                                          "[S]%", _
                                          "[T]%", _
                                          "[U]%", _
                                          "[V]%", _
                                          "[W]%", _
                                          "[X]%", _
                                          "[Y]%", _
                                          "[Z]%", _
                                          "[0-9]%"}


End Class
