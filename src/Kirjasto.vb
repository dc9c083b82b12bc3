' Holds application-wide state (the active connection string, database and provider flags,
' culture-based date formats) and the helpers that run SQL against either an OLE DB or a SQL
' Server database. CreateConnection picks the provider class from the text of a connection string,
' and most helpers build their connection from the shared strConnectCommand, so that field must be
' set before they run. Helpers either open and dispose their own connection per call, or use a
' connection the caller has already opened. Read helpers catch errors and return Nothing, 0 or an
' empty string, while the update helpers rethrow. A startup check ends the process when a 64-bit
' run in new mode lacks the ACE provider.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Module Kirjasto
    Public strProgramName, strIniFile As String
    Public blnSqlServerLives As Boolean = False
    Public blnDatabaseCreated As Boolean = False
    Public blnOwnVersion As Boolean = False
    Public strConnectCommandLocal As String = ""
    Public strConnectCommandServer As String = ""
    Public strSqlCatalog As String = ""
    Public strSQLServername As String = ""
    Public ColIni As Collection
    Public connectionStringSQL As String = "User ID=appuser;Password=YOUR_PASSWORD;Initial Catalog=membersdb;Data Source=sqlserver.example,19653"
    Public Const xlRight = -4152
    Public Const xlLeft = -4131
    Public Const xlCenter = -4108
    Public Const xlBottom = -4107
    Public Const xlTop = -4160
    Public Const xlPDF = 0
    Public Const xlXLS = 1
    Public Const xlXLSX = 2
    Public Const xlCSV = 3
    Public Const xlTXT = 4
    Public Const xlDOC = 5
    Public Const xlDOCX = 6
    Public Const xlRTF = 7
    Public Const xlHTML = 8
    Public Const xlXML = 9
    Public Const xlXPS = 10
    Public Const xlMHTML = 11
    Public Const xlODS = 12
    Public blnLadattu = False
    Public SQLConnect As Boolean
    ''' <summary>
    ''' Set as a side effect of FcnMainDatabaseSQLServer, so it reflects strConnectCommand only
    ''' after that function has run.
    ''' </summary>
    Public SQLServer As Boolean
    ''' <summary>
    ''' Has no initializer, so it is Nothing until assigned. CreateConnection and
    ''' FcnMainDatabaseSQLServer call string methods on it and would throw NullReferenceException
    ''' before then.
    ''' </summary>
    Public strConnectCommand As String
    Public strSecurityFolder As String
    Public sSQL As String
    Public strDatabase, strProvider As String
    Public lngValittuId As Long
    Public strAppFolder As String = AppDomain.CurrentDomain.BaseDirectory()
    Public blnUusi As Boolean = False
    Public blnPoistotila As Boolean = False
    ''' <summary>
    ''' Both separators come from the culture at module start-up. With "." and ":",
    ''' strDateTimeFormat becomes "dd.MM.yyyy HH:mm" and strDateformat becomes "dd.MM.yyyy".
    ''' </summary>
    Public timeSeparator As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
    Public dateSeparator As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
    Public strDateTimeFormat As String = "dd" & dateSeparator & "MM" & dateSeparator & "yyyy HH" & timeSeparator & "mm"
    Public strDateformat As String = "dd" & dateSeparator & "MM" & dateSeparator & "yyyy"

    ''' <summary>
    ''' The order of the checks matters. "Provider=" is tested case-sensitively first, so an OLE DB
    ''' string that also holds "Initial Catalog=" still gets an OleDbConnection. The catalog test is
    ''' case-insensitive through LCase. The connection is returned unopened, and the caller owns and
    ''' disposes it.
    ''' </summary>
    Public Function CreateConnection(ByVal strConnectCommand As String) As IDbConnection
        If strConnectCommand.Contains("Provider=") Then
            Return New OleDbConnection(strConnectCommand)
        ElseIf LCase(strConnectCommand).Contains("initial catalog=") Then
            Return New SqlClient.SqlConnection(strConnectCommand)
        Else
            Throw New ArgumentException("Tuntematon yhteystyype", "strConnectCommand")
        End If
    End Function

    ''' <summary>
    ''' IntPtr.Size is 8 only in a 64-bit process, so a 32-bit run skips the check entirely. When
    ''' the provider is missing, the user sees the message and the process exits with code 0 right
    ''' away.
    ''' </summary>
    Public Sub CheckSystemCompatibility(isNewMode As Boolean)
        ' Check for 64-bit process
        Dim is64Bit As Boolean = (IntPtr.Size = 8)

        ' If we are in New(ACCDB) mode, we need Microsoft.ACE.OLEDB.12.0

        ' Strict ACCDB Requirement Check (only if New Mode is active)
        If is64Bit And isNewMode Then
            If Not IsProviderAvailable("Microsoft.ACE.OLEDB.12.0") Then
                Dim message As String = "64-bit ACE Provider is not installed on this system." & vbCrLf & vbCrLf &
                                       "Please either:" & vbCrLf &
                                       "1. Use the 32-bit version of this application (recommended for .mdb/Jet 4.0)." & vbCrLf &
                                       "2. Install 'Microsoft Access Database Engine 2016 (x64)' to use .accdb files."
                MsgBox(message, vbCritical, "Compatibility Warning")
                Environment.Exit(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treats the provider as present if a registry key named after it exists under
    ''' HKEY_CLASSES_ROOT, or else under its CLSID subkey. Any exception, such as denied registry
    ''' access, counts as not available.
    ''' </summary>
    Private Function IsProviderAvailable(providerName As String) As Boolean
        Try
            ' Check under HKEY_CLASSES_ROOT or CLSID
            Using reg As RegistryKey = Registry.ClassesRoot.OpenSubKey(providerName)
                If reg IsNot Nothing Then Return True
            End Using

            Using reg As RegistryKey = Registry.ClassesRoot.OpenSubKey("CLSID\" & providerName)
                If reg IsNot Nothing Then Return True
            End Using

            Return False
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The connection must already be open and must be a SqlConnection, since it is handed to
    ''' SqlCommand. The bare Throw rethrows with the original stack trace.
    ''' </summary>
    Public Sub UpdateWithSQLserver(ByVal connection As DbConnection, ByVal sSQL As String)
        Try
            Dim command As New SqlCommand(sSQL, connection)
            command.ExecuteNonQuery()
        Catch ex As Exception
            Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when it has just copied the template file into place. It returns False
    ''' both when the target already exists and when neither file exists. For example, the first
    ''' call with a missing target and a present copy returns True, and the second call returns
    ''' False.
    ''' </summary>
    Public Function CheckIfDataBaseExist(ByVal strDatabase As String, ByVal strDatabaseCopy As String) As Boolean
        Dim sourceMdbFile As String = Path.Combine(Application.StartupPath, strDatabaseCopy)
        Dim destinationMdbFile As String = Path.Combine(Application.StartupPath, strDatabase)

        If Not File.Exists(destinationMdbFile) Then
            If File.Exists(sourceMdbFile) Then
                File.Copy(sourceMdbFile, destinationMdbFile, True)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' On any read error it shows a message box and returns Nothing, so callers must check the
    ''' result before using it.
    ''' </summary>
    Public Function ReadFileBytes(ByVal filePath As String) As Byte()
        Try
            Return File.ReadAllBytes(filePath)
        Catch ex As Exception
            ' Käsittele virheet ja anna virheviesti tai muu reagointi tarvittaessa
            MessageBox.Show("Virhe tiedoston lukemisessa: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Expects an open connection. The caller must dispose the returned reader while that
    ''' connection is still open.
    ''' </summary>
    Public Function ExecuteReader(ByVal SQL As String, ByVal connection As IDbConnection) As IDataReader
        Dim command As IDbCommand = connection.CreateCommand()
        command.CommandText = SQL
        Return command.ExecuteReader()
    End Function

    ''' <summary>
    ''' Opens a new connection from strConnectCommand for each call, and Using disposes it even on
    ''' failure. Errors are rethrown whatever the value of NoLogWriting.
    ''' </summary>
    Public Sub UpdateWithSQL(ByVal sSQL As String, Optional ByVal NoLogWriting As Boolean = False)
        Try
            Using Connection As IDbConnection = CreateConnection(strConnectCommand)
                Connection.Open()
                Dim cmd As IDbCommand = Connection.CreateCommand()
                cmd.CommandText = sSQL
                cmd.ExecuteNonQuery()
                Connection.Close()
            End Using
        Catch ex As Exception
            If NoLogWriting = False Then
                Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            End If
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as UpdateWithSQL but with an explicit connection string. There is no Try, so any
    ''' error reaches the caller directly.
    ''' </summary>
    Public Sub UpdateWithSQLandConnection(ByVal sSQL As String, ByVal strConnection As String)

        Using Connection As IDbConnection = CreateConnection(strConnection)
            Connection.Open()
            Dim cmd As IDbCommand = Connection.CreateCommand()
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
            Connection.Close()
        End Using

    End Sub

    ''' <summary>
    ''' ExecuteScalar yields the first column of the first row. No rows or DBNull gives Nothing,
    ''' which becomes default(T), e.g. 0 for Integer. A scalar 5 with T = String converts to "5".
    ''' Conversion or query errors also end in Nothing.
    ''' </summary>
    Public Function FcnGetValue(Of T)(ByVal sSQL As String) As T
        Using connection As IDbConnection = CreateConnection(strConnectCommand)
            Using cmd As IDbCommand = connection.CreateCommand()
                cmd.CommandText = sSQL
                Try
                    connection.Open()
                    Dim result As Object = cmd.ExecuteScalar()
                    If result Is Nothing OrElse result Is DBNull.Value Then
                        Return Nothing
                    Else
                        Return DirectCast(Convert.ChangeType(result, GetType(T)), T)
                    End If
                Catch ex As Exception
                    Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
                    Return Nothing
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' GetOrdinal sits outside the Try, so an unknown column name throws to the caller. The
    ''' Nullable unwrap is needed because Convert.ChangeType cannot target Nullable(Of T). For T =
    ''' Integer?, an Int16 7 becomes Integer 7.
    ''' </summary>
    Public Function GetValueOrDefault(Of T)(ByVal reader As System.Data.IDataReader, ByVal columnName As String) As T
        Dim ordinal As Integer = reader.GetOrdinal(columnName)
        Dim value As Object = reader.GetValue(ordinal)
        If value Is DBNull.Value Then
            Return Nothing
        Else
            Try
                Dim targetType As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
                Return DirectCast(Convert.ChangeType(value, targetType), T)
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' Counts rows by reading the whole result on a connection the caller has opened. Any error
    ''' returns 0, so 0 can mean either no rows or failure.
    ''' </summary>
    Public Function GetRowCountWithConnection(ByVal connection As DbConnection, ByVal SQL As String) As Integer
        Dim rowCount As Integer = 0
        Try
            Dim cmd As IDbCommand = connection.CreateCommand()
            cmd.CommandText = SQL

            Using reader As IDataReader = cmd.ExecuteReader()
                While reader.Read()
                    rowCount += 1
                End While
            End Using
            Return rowCount
        Catch ex As Exception
            Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the scalar value, not the number of result rows, so the SQL should be a count such
    ''' as SELECT COUNT(*). Nothing gives 0. DBNull makes Convert.ToInt32 throw, which is caught and
    ''' also gives 0.
    ''' </summary>
    Public Function GetRowCount(ByVal SQL As String) As Integer
        Using connection As IDbConnection = CreateConnection(strConnectCommand)
            Try
                Dim cmd As IDbCommand = connection.CreateCommand()
                cmd.CommandText = SQL
                connection.Open()
                Dim result As Object = cmd.ExecuteScalar()
                Return If(result IsNot Nothing, Convert.ToInt32(result), 0)
            Catch ex As Exception
                Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
                Return 0
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Counts rows by reading them one by one. Open runs before the Try, so a failure to open
    ''' propagates instead of returning 0. Finally closes the connection on every later path.
    ''' </summary>
    Public Function GetRowCountOld(ByVal SQL As String) As Integer
        Dim connection As IDbConnection = CreateConnection(strConnectCommand)
        connection.Open()

        Dim rowCount As Integer = 0
        Try
            Dim cmd As IDbCommand = connection.CreateCommand()
            cmd.CommandText = SQL
            Using reader As IDataReader = cmd.ExecuteReader()
                While reader.Read()
                    rowCount += 1
                End While
            End Using
            Return rowCount
        Catch ex As Exception
            Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Return 0
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as text. DBNull.ToString is empty, so a null value
    ''' and an empty result both give "".
    ''' </summary>
    Public Function GetDataRowWithSQLWithConnection(ByVal connection As DbConnection, ByVal Sql As String) As String
        Try
            Dim cmd As IDbCommand = connection.CreateCommand()
            cmd.CommandText = Sql
            Using reader As IDataReader = cmd.ExecuteReader()
                If reader.Read() Then
                    Return reader.GetValue(0).ToString()
                Else
                    Return ""
                End If
            End Using
        Catch ex As Exception
            Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same result as the WithConnection variant, but with its own connection. Open runs before the
    ''' Try, so open errors propagate. The value is read before Finally closes the connection.
    ''' </summary>
    Public Function GetDataRowWithSQL(ByVal SQL As String) As String
        Dim connection As IDbConnection = CreateConnection(strConnectCommand)
        Dim reader As IDataReader
        connection.Open()
        Try

            Dim cmd As IDbCommand = connection.CreateCommand()
            cmd.CommandText = SQL
            reader = cmd.ExecuteReader()

            If reader.Read() Then
                Return reader.GetValue(0).ToString()
            Else
                Return ""
            End If
        Catch ex As Exception
            Dim methodname As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Return ""
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' The prefix match is exact and case-sensitive. Any connection string that does not begin with
    ''' that ACE provider text returns True and sets SQLServer to True.
    ''' </summary>
    Public Function FcnMainDatabaseSQLServer() As Boolean
        If strConnectCommand.StartsWith("Provider=Microsoft.ACE.OLEDB.12.0;") Then
            SQLServer = False
            Return False
        Else
            SQLServer = True
            Return True
        End If
    End Function

End Module
