Imports System.Text

Imports System.Data.Sql ' to give us a data source enumerator

Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
'---2012.6.20
Imports System.Data.SqlServerCe
Imports System.IO.Ports
Module basADOdotNet
#Region "グローバル変数"
    Public blnDBNeed As Boolean = True 'False値はデータベースを作成しない
    Public blnMDBFlag As Boolean = False
    ''' <summary>
    ''' Filled by Execute_Query when intRetFlag is nonzero. The next Execute_Query call closes it
    ''' before running, so a caller must finish reading it before issuing another statement on the
    ''' first SQL Server channel.
    ''' </summary>
    Public sqlDataRdr As SqlDataReader  'SQLServer
    ''' <summary>
    ''' Created by DB_Open_SQL together with sqlCmd. Check_RecodCount and Execute_Query use both
    ''' without checking, so they stay Nothing until that open succeeds.
    ''' </summary>
    Public sqlConn As SqlConnection
    Public sqlCmd As SqlCommand
    Public sqlDataAdapter As SqlDataAdapter
    ''' <summary>
    ''' Cleared at the start of Execute_Query and Execute_Query2 and set to the exception message
    ''' when either fails, so after a -1 result it holds the latest SQL Server error.
    ''' </summary>
    Public sqlDataErrorMsg As String

    ''' <summary>
    ''' Second, independent SQL Server channel opened by DB_Open_SQL2 and used by Execute_Query2. It
    ''' lets a reader stay open on one connection while statements run on the other.
    ''' </summary>
    Public sqlConn2 As SqlConnection
    Public sqlDataRdr2 As SqlDataReader  'SQLServer
    Public sqlCmd2 As SqlCommand

    Public odbcConn As OdbcConnection
    Public odbcCmd As OdbcCommand
    Public odbcDataRdr As OdbcDataReader
    Public odbcDataRdr2 As OdbcDataReader
    Public odbcDataAdapter As OdbcDataAdapter

    Public odbcDataErrorMsg As String

    ''' <summary>
    ''' DB_Open_OLEDB, DB_Open_ACCESS and DB_Open_ACCESS2007 all assign this one object, so at most
    ''' one OLE DB connection is held here at a time.
    ''' </summary>
    Public OledbConn As OleDbConnection
    Public OledbCmd As OleDbCommand
    Public OledbDataRdr As OleDbDataReader
    Public OledbDataRdr2 As OleDbDataReader
    Public OledbDataAdapter As OleDbDataAdapter
    Public OledbDataErrorMsg As String

    Public oledbEXCELConn As OleDbConnection
    Public oledbEXCELCmd As OleDbCommand
    Public oledbEXCELDataRdr As OleDbDataReader
    Public oledbEXCELDataRdr2 As OleDbDataReader
    Public oledbEXCELDataAdapter As OleDbDataAdapter

    Public strTimeKugiri As String = "'" '時間時の区切り文字

    ''' <summary>
    ''' Read by DB_Open_ODBC, DB_Open_OLEDB, DB_Open_SQL and DB_Open_SQL2, so it must already be in
    ''' the syntax of whichever provider is being opened.
    ''' </summary>
    Public strConnectionString As String = ""
    Public strConnectionStringEXCEL As String = ""
    Public strConnectionStringAccess As String = ""
    Public strConnectionStringAccess2007 As String = ""

    ''' <summary>
    ''' These four values are loaded from and saved to the INI section SQLServer by Get_SysADO and
    ''' Put_SysADO, and Create_Connection combines them into a SQL Server connection string.
    ''' </summary>
    Public strSQLName As String = ""
    Public strSQLID As String = ""
    Public strSQLPassword As String = ""
    Public strDBFilename As String = ""

    Public intADOSettingSaveFlag As Integer = 0 'データベースタイプが変わった時１にする
    ''' <summary>
    ''' Get_Sys_DBType overwrites this with the INI value, which defaults to 2 when the key is
    ''' absent, so the initializer of 1 only holds until that call.
    ''' </summary>
    Public intDBType As Integer = 1 '1=ODBC,2=oleDB,3=SQLServer,5=Access

    ''' <summary>
    ''' One open flag shared by the SQL Server, ODBC, OLE DB and Jet Access open/close methods.
    ''' After any of them opens, the others skip creating their connection but still return 0 until
    ''' a close resets the flag.
    ''' </summary>
    Public blndbOpen As Boolean
    Public blndbOpen2 As Boolean
    ''' <summary>
    ''' Set only by DB_Open_ACCESS2007. That method therefore opens regardless of blndbOpen, and
    ''' none of the close methods in this module clear it.
    ''' </summary>
    Public blndbOpenoleDB As Boolean

    'Ver4.0
    Public blnCEdbOpen As Boolean
    ''' <summary>
    ''' Guards the second Compact channel (sqlCEConn2/sqlCECmd2) the same way blnCEdbOpen guards the
    ''' first.
    ''' </summary>
    Public blnCEdbOpen2 As Boolean
    Public sqlCEDataRdr As SqlCeDataReader '2012.0620
    Public sqlCEConn As SqlCeConnection
    Public sqlCECmd As SqlCeCommand

    Public sqlCEDataRdr2 As SqlCeDataReader '2012.0620
    Public sqlCEConn2 As SqlCeConnection
    Public sqlCECmd2 As SqlCeCommand

    ''' <summary>
    ''' Together with strSQLCEPassword, this feeds Create_Connection_Compact; both are loaded from
    ''' and saved to the INI section SQLServerCompact.
    ''' </summary>
    Public strDBFileNameCE As String = "" '2011.0410
    ''' <summary>
    ''' Used by both DB_Open_Compact and DB_Open_Compact2, so the two Compact channels always
    ''' connect to the same database.
    ''' </summary>
    Public strConnectionStringCE As String = "" 'ADD20130315
    Public strSQLCEPassword As String = ""
    Public strDefaultFileName As String = ""
    ''' <summary>
    ''' Cleared at the start of each Compact execute method and set to the exception message when a
    ''' Compact open or execute fails.
    ''' </summary>
    Public sqlCEDataErrorMsg As String = "" '2012.0620

    Public sqlCEDataAdapter As SqlCeDataAdapter
    ''' <summary>
    ''' The field has the same name as its type. Execute_Query_Compact2 fills it, while
    ''' SqlCeResultSet2 is filled by both Execute_Query_Compact_2 and Execute_Query_Compact22, so a
    ''' call to either of those closes the set the other left open.
    ''' </summary>
    Public SqlCeResultSet As SqlCeResultSet
    Public SqlCeResultSet2 As SqlCeResultSet

#End Region

#Region "各種共通 ADO"
    ''' <summary>
    ''' Runs a scalar query on the first SQL Server channel and returns its value as an Integer, or
    ''' -1 on any exception. It relies on DB_Open_SQL having created sqlConn and sqlCmd.
    ''' </summary>
    Public Function Check_RecodCount(ByVal strwsql As String) As Integer
        Check_RecodCount = -1
        Try
            With sqlCmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwsql
                .Connection = sqlConn
            End With
            ' Convert.ToInt32 turns the scalar into an Integer. A value that cannot be converted,
            ' such as a database null or a non-numeric string, throws and ends in the -1 result.
            Check_RecodCount = Convert.ToInt32(sqlCmd.ExecuteScalar)
            sqlCmd.Dispose()

        Catch ex As Exception
            Check_RecodCount = -1
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Same as Check_RecodCount, but runs over the ODBC connection and command created by
    ''' DB_Open_ODBC; the OLE DB variant below does the same with OledbConn and OledbCmd.
    ''' </summary>
    Public Function Check_RecodCount_ODBC(ByVal strwsql As String) As Integer
        Check_RecodCount_ODBC = -1
        Try
            With odbcCmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwsql
                .Connection = odbcConn
            End With
            Check_RecodCount_ODBC = Convert.ToInt32(odbcCmd.ExecuteScalar)
            odbcCmd.Dispose()

        Catch ex As Exception
            Check_RecodCount_ODBC = -1
        Finally

        End Try

    End Function
    Public Function Check_RecodCount_OleDB(ByVal strwsql As String) As Integer
        Check_RecodCount_OleDB = -1
        Try
            With OledbCmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwsql
                .Connection = OledbConn
            End With
            Check_RecodCount_OleDB = Convert.ToInt32(OledbCmd.ExecuteScalar)
            OledbCmd.Dispose()

        Catch ex As Exception
            Check_RecodCount_OleDB = -1

        Finally

        End Try

    End Function

    ''' <summary>
    ''' テーブルの存在を調べる
    ''' </summary>
    ''' <param name="strwTableName"></param>
    ''' <returns>0=存在しない</returns>
    ''' <remarks></remarks>
    Public Function Check_Table(ByVal strwTableName As String) As Integer
        ' Returns the number of user tables (xtype 'U') with the given name. A result below 1
        ' becomes 0, so a failed query reads the same as a missing table.
        Dim wtint As Integer = 0
        Dim strSQL As String
        ' Single quotes are doubled so the name stays inside the SQL string literal; for example,
        ' O'Data becomes 'O''Data'.
        strSQL = "SELECT count(*) FROM sysobjects WHERE xtype = 'U' AND name='" & Replace(strwTableName, "'", "''") & "'"
        wtint = Check_RecodCount(strSQL)
        ' Check_RecodCount returns -1 on error, and this branch folds that into 0 along with a
        ' real count of 0.
        If wtint < 1 Then
            wtint = 0
        End If
        Check_Table = wtint

    End Function
    ''' <summary>
    ''' Uses the same SQL Server catalog query over ODBC (and, below, over OLE DB). Against a source
    ''' without sysobjects, the query fails and the result is 0.
    ''' </summary>
    Public Function Check_Table_ODBC(ByVal strwTableName As String) As Integer
        Dim wtint As Integer = 0
        Dim strSQL As String
        strSQL = "SELECT count(*) FROM sysobjects WHERE xtype = 'U' AND name='" & Replace(strwTableName, "'", "''") & "'"
        wtint = Check_RecodCount_ODBC(strSQL)
        If wtint < 1 Then
            wtint = 0
        End If
        Check_Table_ODBC = wtint

    End Function
    Public Function Check_Table_OleDB(ByVal strwTableName As String) As Integer
        Dim wtint As Integer = 0
        Dim strSQL As String
        strSQL = "SELECT count(*) FROM sysobjects WHERE xtype = 'U' AND name='" & Replace(strwTableName, "'", "''") & "'"
        wtint = Check_RecodCount_OleDB(strSQL)
        If wtint < 1 Then
            wtint = 0
        End If
        Check_Table_OleDB = wtint

    End Function

    ''' <summary>
    ''' With no ID, it uses Windows authentication (SSPI). Otherwise it uses a SQL login. For
    ''' example, Name=SRV, DB=Main, ID=sa and an empty password give "Data Source=SRV;Integrated
    ''' Security=false;Initial Catalog=Main;User ID=sa;".
    ''' </summary>
    Public Function Create_Connection() As String

        If strSQLID.Length = 0 Then
            Create_Connection = "Data Source=" & strSQLName.ToString & ";Integrated Security=SSPI;Initial Catalog=" & strDBFilename.ToString & ";"
        Else
            Create_Connection = "Data Source=" & strSQLName.ToString & ";Integrated Security=false;Initial Catalog=" & strDBFilename.ToString & ";"
            ' The PWD segment is appended only when a password is set, so an empty password
            ' produces no PWD key at all.
            If strSQLPassword.Length = 0 Then
                Create_Connection = Create_Connection & "User ID=" & strSQLID.ToString & ";"
            Else
                Create_Connection = Create_Connection & "User ID=" & strSQLID.ToString & ";PWD=" & strSQLPassword.ToString & ";"
            End If
        End If

    End Function
    ''' <summary>
    ''' Builds a Jet 4.0 string from the global strDBFilename, the same field Create_Connection uses
    ''' as the SQL Server catalog name. A non-empty argument is appended as the Jet database
    ''' password.
    ''' </summary>
    Public Function Create_Connection_Access(ByVal strWDBPass As String) As String
        ' The file path is wrapped in double quotes (ControlChars.Quote) so spaces or semicolons in
        ' it do not split the connection string.
        Dim strwsql As String
        If strWDBPass.Length = 0 Then
            strwsql = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ControlChars.Quote & strDBFilename & ControlChars.Quote
        Else
            strwsql = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ControlChars.Quote & strDBFilename & ControlChars.Quote & ";Jet OLEDB:Database Password=" & strWDBPass
        End If
        Return strwsql

    End Function
    ''' <summary>
    ''' Same as Create_Connection_Access, but takes the file path as an argument instead of reading
    ''' strDBFilename.
    ''' </summary>
    Public Function Create_Connection_Access2(ByVal strWDBFile As String, ByVal strWDBPass As String) As String
        Dim strwsql As String
        If strWDBPass.Length = 0 Then
            strwsql = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ControlChars.Quote & strWDBFile & ControlChars.Quote
        Else
            strwsql = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ControlChars.Quote & strWDBFile & ControlChars.Quote & ";Jet OLEDB:Database Password=" & strWDBPass
        End If
        Return strwsql

    End Function

    ''' <summary>
    ''' Uses the ACE 12.0 provider instead of Jet 4.0. The password is still passed through the Jet
    ''' OLEDB:Database Password property, which ACE accepts.
    ''' </summary>
    Public Function Create_Connection_Access2007(ByVal strWDBFile As String, ByVal strWDBPass As String) As String
        Dim strwsql As String

        If strWDBPass.Length = 0 Then
            strwsql = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & ControlChars.Quote & strWDBFile & ControlChars.Quote & ";Persist Security Info=False"
        Else
            strwsql = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & ControlChars.Quote & strWDBFile & ControlChars.Quote & ";Jet OLEDB:Database Password=" & strWDBPass
        End If
        Return strwsql
    End Function
    ''' <summary>
    ''' Same as Create_Connection_Access2007, with Mode=READ added so the file is opened for reading
    ''' only.
    ''' </summary>
    Public Function Create_Connection_Access2007R(ByVal strWDBFile As String, ByVal strWDBPass As String) As String
        Dim strwsql As String

        If strWDBPass.Length = 0 Then
            strwsql = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & ControlChars.Quote & strWDBFile & ControlChars.Quote & ";Persist Security Info=False" & ";Mode=READ"
        Else
            strwsql = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & ControlChars.Quote & strWDBFile & ControlChars.Quote & ";" & ";Mode=READ" & ";Jet OLEDB:Database Password=" & strWDBPass
        End If
        Return strwsql
    End Function
    ''' <summary>
    ''' Builds a SQL Server Compact string from strDBFileNameCE, adding Password only when
    ''' strSQLCEPassword is non-empty. The result is not assigned to strConnectionStringCE here.
    ''' </summary>
    Public Function Create_Connection_Compact() As String
        Dim strwsql As String
        strwsql = ""
        If strSQLCEPassword.Length = 0 Then
            strwsql = "Data Source = " & strDBFileNameCE
        Else
            strwsql = "Data Source = " & strDBFileNameCE & "; Password =" & strSQLCEPassword & ";"
        End If

        Return strwsql

    End Function

    ''' <summary>
    ''' Goes through the ODBC Excel driver via MSDASQL with ReadOnly=False so the workbook can be
    ''' written. The path is not quoted, unlike the ACE builders.
    ''' </summary>
    Public Function Create_Connection_EXCEL(ByVal strWFileName As String) As String
        Dim strwsql As String
        strwsql = "Provider=MSDASQL;Driver={Microsoft Excel Driver (*.xls)};DBQ=" & strWFileName & ";ReadOnly=False;"
        Return strwsql

    End Function

    ''' <summary>
    ''' bln2007 True selects "Excel 12.0" (the 2007 workbook format), False selects "Excel 8.0";
    ''' both go through ACE. The Extended Properties value is quoted because it contains semicolons,
    ''' and HDR=YES treats the first row as column names.
    ''' </summary>
    Public Function Create_Connection_EXCEL2003_2007(ByVal bln2007 As Boolean, ByVal strWFileName As String) As String
        Dim strwsql As String
        If bln2007 Then
            strwsql = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ControlChars.Quote & strWFileName & ControlChars.Quote & ";Extended Properties=" & ControlChars.Quote & "Excel 12.0;HDR=YES;" & ControlChars.Quote & ";"
        Else
            strwsql = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ControlChars.Quote & strWFileName & ControlChars.Quote & ";Extended Properties=" & ControlChars.Quote & "Excel 8.0;HDR=YES;" & ControlChars.Quote & ";"
        End If
        Return strwsql
    End Function


    ''' <summary>
    ''' DBQ takes the folder that holds the text files, and each file is addressed as a table.
    ''' HDR=YES and FMT=Delimited make the first line the header and split fields by a delimiter.
    ''' </summary>
    Public Function Create_Connection_TextFile(ByVal strWPath As String) As String
        Dim strwsql As String
        strwsql = "Provider=MSDASQL;Extended Properties=" & ControlChars.Quote & "Text;HDR=YES;FMT=Delimited" & ControlChars.Quote
        strwsql = strwsql & ";DRIVER={Microsoft Text Driver (*.txt; *.csv)};DBQ=" & strWPath

        Return strwsql

    End Function


    ''' <summary>
    ''' Runs two statements in order through Execute_Query and returns 0 only when both return 0.
    ''' The second runs only if the first returned 0.
    ''' </summary>
    Public Function Create_Tabel(ByVal strwSQL As String, ByVal strWSQL2 As String) As Integer
        Dim retInt As Integer = 0

        Create_Tabel = 1
        retInt = Execute_Query(strwSQL, 0)
        ' Execute_Query returns the affected-row count, or 0 when the provider reports -1 as it
        ' does for DDL. So a CREATE TABLE passes, but a first statement that inserts 1 row returns
        ' 1 and stops here with result 1.
        If retInt = 0 Then
            retInt = Execute_Query(strWSQL2, 0)
            If retInt = 0 Then
                Create_Tabel = 0
            End If
        End If


    End Function

    'Ver4.0

    Public Function DB_Close_Compact() As Integer
        ' Returns 0 both when it closes the connection and when channel 1 was not open. It returns
        ' 1 only if Close throws, in which case the flag stays True.
        DB_Close_Compact = 0
        Try
            If blnCEdbOpen Then
                sqlCEConn.Close()
                blnCEdbOpen = False
            End If
            DB_Close_Compact = 0
        Catch ex As Exception
            DB_Close_Compact = 1
        End Try
    End Function

    Public Function DB_Close_Compact2() As Integer
        DB_Close_Compact2 = 0
        Try
            If blnCEdbOpen2 Then
                sqlCEConn2.Close()
                blnCEdbOpen2 = False
            End If
            DB_Close_Compact2 = 0
        Catch ex As Exception
            DB_Close_Compact2 = 1
        End Try
    End Function


    ''' <summary>
    ''' Because blndbOpen is shared, this also clears the flag when the open connection was SQL
    ''' Server or OLE DB. That connection object is then left open while the flag says closed.
    ''' </summary>
    Public Function DB_Close_ODBC() As Integer
        Try
            If blndbOpen Then
                odbcConn.Close()
                blndbOpen = False
            End If
            DB_Close_ODBC = 0
        Catch ex As Exception
            DB_Close_ODBC = 1
        End Try
    End Function

    ''' <summary>
    ''' Checks blndbOpen, not blndbOpenoleDB, so it closes a connection opened by DB_Open_OLEDB or
    ''' DB_Open_ACCESS but skips one tracked only by DB_Open_ACCESS2007.
    ''' </summary>
    Public Function DB_Close_OLEDB() As Integer
        Try
            If blndbOpen Then
                OledbConn.Close()
                blndbOpen = False
            End If
            DB_Close_OLEDB = 0
        Catch ex As Exception
            DB_Close_OLEDB = 1
        End Try
    End Function


    Public Function DB_Close_SQL() As Integer
        Try
            If blndbOpen Then
                sqlConn.Close()
                blndbOpen = False
            End If
            DB_Close_SQL = 0
        Catch ex As Exception
            DB_Close_SQL = 1
        End Try
    End Function
    Public Function DB_Close_SQL2() As Integer
        Try
            If blndbOpen2 Then
                sqlConn2.Close()
                blndbOpen2 = False
            End If
            DB_Close_SQL2 = 0
        Catch ex As Exception
            DB_Close_SQL2 = 1
        End Try
    End Function
    ''' <summary>
    ''' Opens OledbConn with strConnectionStringAccess. It returns 0 on success or when blndbOpen is
    ''' already set, and 1 when the open throws, leaving the flag False.
    ''' </summary>
    Public Function DB_Open_ACCESS() As Integer
        Try
            If blndbOpen = False Then
                OledbConn = New OleDbConnection(strConnectionStringAccess)
                OledbCmd = New OleDbCommand
                OledbConn.Open()
                blndbOpen = True
            End If
            DB_Open_ACCESS = 0
        Catch ex As Exception
            DB_Open_ACCESS = 1
        End Try

    End Function
    ''' <summary>
    ''' Same pattern as DB_Open_ACCESS, but uses strConnectionStringAccess2007 and its own flag
    ''' blndbOpenoleDB.
    ''' </summary>
    Public Function DB_Open_ACCESS2007() As Integer
        Try
            If blndbOpenoleDB = False Then
                OledbConn = New OleDbConnection(strConnectionStringAccess2007)
                OledbCmd = New OleDbCommand
                OledbConn.Open()
                blndbOpenoleDB = True
            End If
            DB_Open_ACCESS2007 = 0
        Catch ex As Exception
            DB_Open_ACCESS2007 = 1
        End Try

    End Function


    ''' <summary>
    ''' Opens Compact channel 1 with strConnectionStringCE. On failure it returns 1 and keeps the
    ''' exception text in sqlCEDataErrorMsg, which none of the other open methods record.
    ''' </summary>
    Public Function DB_Open_Compact() As Integer
        'SQL_CE用
        Try
            If blnCEdbOpen = False Then
                sqlCEConn = New SqlCeConnection(strConnectionStringCE)
                sqlCECmd = New SqlCeCommand
                sqlCEConn.Open()
                blnCEdbOpen = True
            End If
            DB_Open_Compact = 0
        Catch ex As Exception
            DB_Open_Compact = 1
            sqlCEDataErrorMsg = ex.Message
        End Try
    End Function
    Public Function DB_Open_Compact2() As Integer
        'SQL_CE用2012
        Try
            If blnCEdbOpen2 = False Then
                sqlCEConn2 = New SqlCeConnection(strConnectionStringCE)
                sqlCECmd2 = New SqlCeCommand
                sqlCEConn2.Open()
                blnCEdbOpen2 = True
            End If
            DB_Open_Compact2 = 0
        Catch ex As Exception
            DB_Open_Compact2 = 1
            sqlCEDataErrorMsg = ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Opens ODBC with strConnectionString and a fresh OdbcCommand. It returns 0 if already open or
    ''' opened, and 1 on failure.
    ''' </summary>
    Public Function DB_Open_ODBC() As Integer
        Try
            If blndbOpen = False Then
                odbcConn = New OdbcConnection(strConnectionString)
                odbcCmd = New OdbcCommand
                odbcConn.Open()
                blndbOpen = True
            End If
            DB_Open_ODBC = 0
        Catch ex As Exception
            DB_Open_ODBC = 1
        End Try

    End Function

    Public Function DB_Open_OLEDB() As Integer
        Try
            If blndbOpen = False Then
                OledbConn = New OleDbConnection(strConnectionString)
                OledbCmd = New OleDbCommand
                OledbConn.Open()
                blndbOpen = True
            End If
            DB_Open_OLEDB = 0
        Catch ex As Exception
            DB_Open_OLEDB = 1
        End Try

    End Function


    ''' <summary>
    ''' Creates sqlConn and sqlCmd, which Check_RecodCount and Execute_Query need, so this must
    ''' succeed before either is called.
    ''' </summary>
    Public Function DB_Open_SQL() As Integer
        Try
            If blndbOpen = False Then
                sqlConn = New SqlConnection(strConnectionString)
                sqlCmd = New SqlCommand
                sqlConn.Open()
                blndbOpen = True
            End If
            DB_Open_SQL = 0
        Catch ex As Exception
            DB_Open_SQL = 1
        End Try

    End Function
    ''' <summary>
    ''' Opens the second SQL Server channel from the same strConnectionString, tracked by
    ''' blndbOpen2, so it can stay open alongside the first.
    ''' </summary>
    Public Function DB_Open_SQL2() As Integer
        Try
            If blndbOpen2 = False Then
                sqlConn2 = New SqlConnection(strConnectionString)
                sqlCmd2 = New SqlCommand
                sqlConn2.Open()
                blndbOpen2 = True
            End If
            DB_Open_SQL2 = 0
        Catch ex As Exception
            DB_Open_SQL2 = 1
        End Try

    End Function


    ''' <summary>
    ''' Runs SQL on the first SQL Server channel. intRetFlag 0 executes a non-query and returns its
    ''' affected-row count; any other value opens a reader into sqlDataRdr and returns 0. Any
    ''' exception is logged and gives -1.
    ''' </summary>
    Public Function Execute_Query(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            ' The wait cursor is restored after the Try block, and since the Catch swallows every
            ' exception, the cursor goes back to the default on both success and failure.
            Cursor.Current = Cursors.WaitCursor
            sqlDataErrorMsg = ""
            ' A SqlConnection allows only one open reader at a time, so the reader from the
            ' previous call is closed before the command is reused.
            If Not sqlDataRdr Is Nothing Then
                If sqlDataRdr.IsClosed = False Then
                    sqlDataRdr.Close()
                End If
            End If

            With sqlCmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlConn
            End With

            If intRetFlag = 0 Then
                temint = sqlCmd.ExecuteNonQuery
            Else
                sqlDataRdr = sqlCmd.ExecuteReader
            End If
            sqlCmd.Dispose()
            ' ExecuteNonQuery reports -1 for statements that affect no counted rows, and the
            ' reader path never sets temint. Both become 0, leaving -1 to mean an error; for
            ' example, an UPDATE touching 3 rows returns 3.
            If temint = -1 Then
                temint = 0
            End If
            Execute_Query = temint


        Catch ex As Exception
            sqlDataErrorMsg = ex.Message
            ' The Log_Write result goes into temint but is not used, because the function result
            ' is set to -1 on the next line.
            temint = Log_Write("エラー:SQL-Execute " & strwSQL, ex.Message)
            Execute_Query = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Identical to Execute_Query, but runs on sqlConn2/sqlCmd2 and keeps its reader in
    ''' sqlDataRdr2. Errors still go to the shared sqlDataErrorMsg.
    ''' </summary>
    Public Function Execute_Query2(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor
            sqlDataErrorMsg = ""
            If Not sqlDataRdr2 Is Nothing Then
                If sqlDataRdr2.IsClosed = False Then
                    sqlDataRdr2.Close()
                End If
            End If

            With sqlCmd2
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlConn2
            End With

            If intRetFlag = 0 Then
                temint = sqlCmd2.ExecuteNonQuery
            Else
                sqlDataRdr2 = sqlCmd2.ExecuteReader
            End If
            sqlCmd2.Dispose()
            If temint = -1 Then
                temint = 0
            End If
            Execute_Query2 = temint


        Catch ex As Exception
            sqlDataErrorMsg = ex.Message
            temint = Log_Write("エラー:SQL-Execute " & strwSQL, ex.Message)
            Execute_Query2 = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function

    'Ver4.0
    Public Function Execute_Query_Compact(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        ' Runs SQL on Compact channel 1, closing the previous sqlCEDataRdr first. Only the Catch
        ' assigns the function name, so success returns the Integer default 0 (not a row count)
        ' and failure returns -1.
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor

            sqlCEDataErrorMsg = ""
            If sqlCEDataRdr Is Nothing = False Then
                If sqlCEDataRdr.IsClosed = False Then
                    sqlCEDataRdr.Close()
                End If
            End If

            With sqlCECmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlCEConn
            End With

            If intRetFlag = 0 Then
                temint = sqlCECmd.ExecuteNonQuery
            Else
                sqlCEDataRdr = sqlCECmd.ExecuteReader
            End If
            ' This is reached only when no exception was thrown. The row count from
            ' ExecuteNonQuery is discarded here and does not reach the caller.
            temint = 0
        Catch ex As Exception
            sqlCEDataErrorMsg = ex.Message
            temint = Log_Write("エラー:SQL-Execute Compact:" & strwSQL, ex.Message)
            Execute_Query_Compact = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Runs on Compact channel 2 (sqlCEConn2/sqlCECmd2), which DB_Open_Compact2 must have opened.
    ''' intRetFlag 1 opens a scrollable, updatable result set into SqlCeResultSet2; 2 opens an
    ''' updatable, forward-only one. Any other nonzero value executes nothing and still returns 0.
    ''' </summary>
    Public Function Execute_Query_Compact_2(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor

            sqlCEDataErrorMsg = ""
            ' The previous SqlCeResultSet2 is closed first, even if it was opened by
            ' Execute_Query_Compact22 on channel 1.
            If SqlCeResultSet2 Is Nothing = False Then
                If SqlCeResultSet2.IsClosed = False Then
                    SqlCeResultSet2.Close()
                End If
            End If

            With sqlCECmd2
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlCEConn2
            End With

            If intRetFlag = 0 Then
                temint = sqlCECmd2.ExecuteNonQuery
            Else
                If intRetFlag = 1 Then
                    SqlCeResultSet2 = sqlCECmd2.ExecuteResultSet(ResultSetOptions.Scrollable Or ResultSetOptions.Updatable)
                ElseIf intRetFlag = 2 Then
                    SqlCeResultSet2 = sqlCECmd2.ExecuteResultSet(ResultSetOptions.Updatable)
                End If

            End If
            temint = 0
        Catch ex As Exception
            sqlCEDataErrorMsg = ex.Message
            temint = Log_Write("エラー:SQL-Execute Compact_2:" & strwSQL, ex.Message)
            Execute_Query_Compact_2 = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Same flag handling as Execute_Query_Compact_2, but on Compact channel 1, keeping the result
    ''' set in the SqlCeResultSet field.
    ''' </summary>
    Public Function Execute_Query_Compact2(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor

            sqlCEDataErrorMsg = ""
            If SqlCeResultSet Is Nothing = False Then
                If SqlCeResultSet.IsClosed = False Then
                    SqlCeResultSet.Close()
                End If
            End If

            With sqlCECmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlCEConn
            End With

            If intRetFlag = 0 Then
                temint = sqlCECmd.ExecuteNonQuery
            Else
                If intRetFlag = 1 Then
                    SqlCeResultSet = sqlCECmd.ExecuteResultSet(ResultSetOptions.Scrollable Or ResultSetOptions.Updatable)
                ElseIf intRetFlag = 2 Then
                    SqlCeResultSet = sqlCECmd.ExecuteResultSet(ResultSetOptions.Updatable)
                End If

            End If
            temint = 0
        Catch ex As Exception
            sqlCEDataErrorMsg = ex.Message
            temint = Log_Write("エラー:SQL-Execute Compact2:" & strwSQL, ex.Message)
            Execute_Query_Compact2 = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function


    ''' <summary>
    ''' Runs on channel 1's connection and command, but stores its result set in SqlCeResultSet2.
    ''' This lets a second result set stay open on channel 1 beside the one from
    ''' Execute_Query_Compact2.
    ''' </summary>
    Public Function Execute_Query_Compact22(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor

            sqlCEDataErrorMsg = ""
            If SqlCeResultSet2 Is Nothing = False Then
                If SqlCeResultSet2.IsClosed = False Then
                    SqlCeResultSet2.Close()
                End If
            End If

            With sqlCECmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlCEConn
            End With

            If intRetFlag = 0 Then
                temint = sqlCECmd.ExecuteNonQuery
            Else
                If intRetFlag = 1 Then
                    SqlCeResultSet2 = sqlCECmd.ExecuteResultSet(ResultSetOptions.Scrollable Or ResultSetOptions.Updatable)
                ElseIf intRetFlag = 2 Then
                    SqlCeResultSet2 = sqlCECmd.ExecuteResultSet(ResultSetOptions.Updatable)
                End If

            End If
            temint = 0
        Catch ex As Exception
            sqlCEDataErrorMsg = ex.Message
            temint = Log_Write("エラー:SQL-Execute Compact22:" & strwSQL, ex.Message)
            Execute_Query_Compact22 = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Runs SQL over ODBC, closing the previous odbcDataRdr first. It returns 0 on success even for
    ''' a non-query, since the affected-row count stays in temint, and -1 on error with the message
    ''' in odbcDataErrorMsg.
    ''' </summary>
    Public Function Execute_Query_ODBC(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor

            odbcDataErrorMsg = ""
            If Not odbcDataRdr Is Nothing Then
                If odbcDataRdr.IsClosed = False Then
                    odbcDataRdr.Close()
                End If
            End If

            With odbcCmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = odbcConn
            End With

            If intRetFlag = 0 Then
                temint = odbcCmd.ExecuteNonQuery
            Else
                odbcDataRdr = odbcCmd.ExecuteReader
            End If
            odbcCmd.Dispose()
            ' Set only after the execute and Dispose complete, so any exception before this point
            ' leaves the -1 from the Catch.
            Execute_Query_ODBC = 0

        Catch ex As Exception
            odbcDataErrorMsg = ex.Message
            temint = Log_Write("エラー:Execute_Quenry_ODBC:" & strwSQL, ex.Message)
            Execute_Query_ODBC = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function


    ''' <summary>
    ''' Same structure as Execute_Query_ODBC over OledbConn/OledbCmd, so it serves whichever of the
    ''' OLE DB, Jet Access or ACE opens last assigned OledbConn.
    ''' </summary>
    Public Function Execute_Query_OleDB(ByVal strwSQL As String, ByVal intRetFlag As Integer) As Integer
        Dim temint As Integer = -1
        Try
            Cursor.Current = Cursors.WaitCursor

            OledbDataErrorMsg = ""
            If Not OledbDataRdr Is Nothing Then
                If OledbDataRdr.IsClosed = False Then
                    OledbDataRdr.Close()
                End If
            End If

            With OledbCmd
                .CommandType = System.Data.CommandType.Text
                .CommandText = strwSQL
                .Connection = OledbConn             '  sqlConn 修正 20130528
            End With

            If intRetFlag = 0 Then
                temint = OledbCmd.ExecuteNonQuery
            Else
                OledbDataRdr = OledbCmd.ExecuteReader
            End If
            OledbCmd.Dispose()
            Execute_Query_OleDB = 0

        Catch ex As Exception
            OledbDataErrorMsg = ex.Message
            temint = Log_Write("エラー:Execute_Quenry_OleDB:" & strwSQL, ex.Message)
            Execute_Query_OleDB = -1 'ERROR
        Finally

        End Try
        Cursor.Current = Cursors.Default
    End Function
    ''' <summary>
    ''' Reads Name, ID, Pass and DB from the SQLServer section of the INI file into the globals that
    ''' Create_Connection uses. A missing key gives an empty string, and the method always returns
    ''' 0.
    ''' </summary>
    Public Function Get_SysADO() As Integer
        Dim RetCode As Integer
        Dim wsData As New StringBuilder
        Dim strCurrentDir As String
        Dim strIniFile As String
        ' GetPrivateProfileString copies at most the buffer size, so values longer than 255
        ' characters are cut short. The same StringBuilder is refilled on each read.
        wsData.Capacity = 256
        ' ＩＮＩファイルの読み込み
        strCurrentDir = Get_AppPath2()
        ' A trailing backslash is added only when missing, so the INI path is well formed whether
        ' or not Get_AppPath2 ends with one.
        If strCurrentDir.EndsWith("\") = False Then
            strCurrentDir += "\"
        End If
        strIniFile = strCurrentDir & Get_AppExeName2() & ".ini"

        '// デフォルト引数で
        RetCode = GetPrivateProfileString("SQLServer", "Name", "", wsData, wsData.Capacity, strIniFile)
        strSQLName = wsData.ToString

        RetCode = GetPrivateProfileString("SQLServer", "ID", "", wsData, wsData.Capacity, strIniFile)
        strSQLID = wsData.ToString

        RetCode = GetPrivateProfileString("SQLServer", "Pass", "", wsData, wsData.Capacity, strIniFile)
        strSQLPassword = wsData.ToString

        RetCode = GetPrivateProfileString("SQLServer", "DB", "", wsData, wsData.Capacity, strIniFile)
        strDBFilename = wsData.ToString
        Return 0
    End Function

    Public Function Get_SysADO_Config() As Integer


        Return 0
    End Function

    'Ver4.0
    Public Function Get_Sys_Compact() As Integer
        ' Loads the Compact password and database file from the SQLServerCompact section into
        ' strSQLCEPassword and strDBFileNameCE, the inputs of Create_Connection_Compact.
        Dim RetCode As Integer
        Dim wsData As New StringBuilder
        Dim strCurrentDir As String
        Dim strIniFile As String
        wsData.Capacity = 256
        ' ＩＮＩファイルの読み込み
        strCurrentDir = Get_AppPath2()
        If strCurrentDir.EndsWith("\") = False Then
            strCurrentDir += "\"
        End If
        strIniFile = strCurrentDir & Get_AppExeName2() & ".ini"

        '// デフォルト引数で
        RetCode = GetPrivateProfileString("SQLServerCompact", "Pass", "", wsData, wsData.Capacity, strIniFile)
        strSQLCEPassword = wsData.ToString

        RetCode = GetPrivateProfileString("SQLServerCompact", "DB", "", wsData, wsData.Capacity, strIniFile)
        strDBFileNameCE = wsData.ToString
        Return 0
    End Function


    ''' <summary>
    ''' Reads Option/DBType into intDBType, using "2" when the key or file is missing. The value is
    ''' not validated against the known type codes.
    ''' </summary>
    Public Function Get_Sys_DBType() As Integer
        Dim RetCode As Integer
        Dim wsData As New StringBuilder
        Dim strIniFile As String

        Dim strCurrentDir As String
        wsData.Capacity = 256
        ' ＩＮＩファイルの読み込み
        strCurrentDir = Get_AppPath2()
        If strCurrentDir.EndsWith("\") = False Then
            strCurrentDir += "\"
        End If
        strIniFile = strCurrentDir & Get_AppExeName2() & ".ini"

        '// デフォルト引数で
        RetCode = GetPrivateProfileString("Option", "DBType", "2", wsData, wsData.Capacity, strIniFile)
        ' Integer.Parse throws on an empty or non-numeric value such as "x", and nothing here
        ' catches it, so the exception reaches the caller.
        intDBType = Integer.Parse(wsData.ToString)

        Return 0
    End Function

    'Ver4.0
    Public Function Put_Sys_Compact() As Integer
        ' Writes the Compact password and database file back to the SQLServerCompact section as
        ' they stand, so Get_Sys_Compact reads the same values later.
        Dim RetCode As Integer
        Dim strCurrentDir As String
        Dim strIniFile As String
        ' ＩＮＩファイルの書き込み
        strCurrentDir = Get_AppPath2()
        If strCurrentDir.EndsWith("\") = False Then
            strCurrentDir += "\"
        End If
        strIniFile = strCurrentDir & Get_AppExeName2() & ".ini"

        '// デフォルト引数で
        RetCode = WritePrivateProfileString("SQLServerCompact", "Pass", strSQLCEPassword, strIniFile)
        RetCode = WritePrivateProfileString("SQLServerCompact", "DB", strDBFileNameCE, strIniFile)

        Return 0
    End Function

    ''' <summary>
    ''' Saves intDBType under Option/DBType. This method builds the folder from
    ''' Application.StartupPath while the readers use Get_AppPath2, so both must resolve to the same
    ''' folder for Get_Sys_DBType to read this value back.
    ''' </summary>
    Public Function Put_Sys_DBType() As Integer
        Dim RetCode As Integer
        Dim strCurrentDir As String
        Dim strIniFile As String
        ' ＩＮＩファイルサブルーチン
        strCurrentDir = Application.StartupPath          'アプリケーションのパス
        If strCurrentDir.EndsWith("\") = False Then
            strCurrentDir += "\"
        End If
        strIniFile = strCurrentDir & Get_AppExeName2() & ".ini"
        '// デフォルト引数で
        RetCode = WritePrivateProfileString("Option", "DBType", intDBType.ToString, strIniFile)

        Return 0
    End Function

    ''' <summary>
    ''' Writes the four SQL Server settings to the SQLServer section, mirroring Get_SysADO key for
    ''' key. The WritePrivateProfileString results are ignored, and the method always returns 0.
    ''' </summary>
    Public Function Put_SysADO() As Integer
        Dim RetCode As Integer
        Dim wsData As String
        Dim strCurrentDir As String
        Dim strIniFile As String

        ' ＩＮＩファイルサブルーチン
        strCurrentDir = Get_AppPath2()  'アプリケーションのパス
        If strCurrentDir.EndsWith("\") = False Then
            strCurrentDir += "\"
        End If
        strIniFile = strCurrentDir & Get_AppExeName2() & ".ini"
        '// デフォルト引数で
        wsData = strSQLName.ToString
        RetCode = WritePrivateProfileString("SQLServer", "Name", wsData, strIniFile)

        wsData = strSQLID.ToString
        RetCode = WritePrivateProfileString("SQLServer", "ID", wsData, strIniFile)

        wsData = strSQLPassword.ToString
        RetCode = WritePrivateProfileString("SQLServer", "Pass", wsData, strIniFile)

        wsData = strDBFilename.ToString
        RetCode = WritePrivateProfileString("SQLServer", "DB", wsData, strIniFile)

        Return 0

    End Function

    Public Function Put_SysADO_Config() As Integer

        Return 0

    End Function
#End Region

End Module
