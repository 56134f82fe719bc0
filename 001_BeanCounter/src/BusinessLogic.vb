' Runs SQL statements against an Access (Jet) database and reads single integer values from it.
' Both shared routines choose the connection the same way: when the configured string is the
' relative default, BeanCounter.mdb is opened beside the path the caller passes, otherwise the
' configured string is used unchanged. CategoryIdByName builds a lookup query and hands it to
' IntegerFieldData, which returns a field from the first row. Each call opens and disposes its own
' connection, so no state is kept between calls.
Imports System.Data.OleDb
Imports System.Configuration


Public Class BusinessLogic

    ''' <summary>
    ''' sqlStatement is executed exactly as given, with no parameters, and FilePath must be a file
    ''' path, because only its folder is kept.
    ''' </summary>
    Public Shared Sub RunSqlCommand(ByVal sqlStatement As String, ByVal FilePath As String)

        Dim connectionString As String = ""
        ' Only when the configured string is exactly this relative default is the database looked
        ' for next to the program. For example, "C:\Budget\DownloadTransactions.exe" or
        ' "C:\Budget\BeanCounter.exe" gives "C:\Budget\BeanCounter.mdb".
        If ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=BeanCounter.mdb;" Then
            ' The program's folder, whichever program passed its path.
            FilePath = System.IO.Path.GetDirectoryName(FilePath)
            connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
            connectionString += FilePath & "\BeanCounter.mdb;"
        Else
            connectionString = ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString
        End If
        ' A failure while connecting or executing is passed on, so the caller can tell the user
        ' that nothing was stored.
        Try
            Using connector As New OleDbConnection(connectionString)
                connector.Open()
                Using command As New OleDbCommand(sqlStatement, connector)
                    command.ExecuteNonQuery()
                End Using
            End Using
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' An empty name looks for a null category, and quotes are doubled, so "Joe's" is queried as
    ''' 'Joe''s'.
    ''' </summary>
    Public Shared Function CategoryIdByName(ByVal CategoryName As String, ByVal FilePath As String) As Integer
        Dim CommandString As String = "SELECT cCategoryName, cID FROM tblCategories WHERE cCategoryName"
        If CategoryName = "" Then
            CommandString += " is null"
        Else
            CommandString += " = '" & CategoryName.Replace("'", "''") & "'"
        End If
        Return IntegerFieldData("cID", CommandString, FilePath)
    End Function

    ''' <summary>
    ''' When the query returns no row, control reaches End Function and the Integer default of 0 is
    ''' returned.
    ''' </summary>
    Public Shared Function IntegerFieldData(ByVal FieldName As String, ByVal CommandString As String, ByVal FilePath As String) As Integer
        Dim connectionString As String = ""
        If ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=BeanCounter.mdb;" Then
            FilePath = System.IO.Path.GetDirectoryName(FilePath)
            connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
            connectionString += FilePath & "\BeanCounter.mdb;"
        Else
            connectionString = ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString
        End If
        Using connector As New OleDbConnection(connectionString)
            Using command As New OleDbCommand(CommandString, connector)
                connector.Open()
                Using reader As OleDbDataReader = command.ExecuteReader
                    If reader.Read Then
                        ' The value goes through its text, so a null field gives "" and CInt
                        ' throws.
                        Return CInt(reader.Item(FieldName).ToString)
                    End If
                End Using
            End Using
        End Using
    End Function

End Class
