Imports System.Data.Common
Imports System.IO

Namespace Utilities
	''' <summary>
	''' A database reached through the ADO.NET provider registered under sProviderName (the
	''' client's App.config maps "System.Data.SQLite" to an SQLite provider). The cDb made last is
	''' the database the client log (DatabaseLogger) writes to.
	''' </summary>
	Public Class cDb
		Private m_sConnectionString As String
		Private ReadOnly m_sProviderName As String

		Public Sub New(ByVal sConnectionString As String, ByVal sProviderName As String)
			m_sConnectionString = sConnectionString
			m_sProviderName = sProviderName
			Logging.DatabaseLogger.SetLogDatabase(Me, Nothing)
		End Sub

		''' <summary>
		''' Creates the database of sConStr (the provider makes the file) with the log table
		''' sTableName, and sends the log there. False when the provider or the database fails.
		''' </summary>
		Public Function CreateLogFile(ByVal sConStr As String, ByVal sTableName As String) As Boolean
			Try
				m_sConnectionString = sConStr
				Execute("CREATE TABLE IF NOT EXISTS " & sTableName & " (log_time DATETIME, log_type TEXT, log_source TEXT, message TEXT)")
				Logging.DatabaseLogger.SetLogDatabase(Me, sTableName)
				Return True
			Catch ex As Exception
				Logging.DatabaseLogger.AddToDatabaseLog("Failed to create the log " & sTableName & ": " & ex.Message, Logging.LOG_TYPE.ERROR, Logging.LOG_SOURCE.SYSTEM)
				Return False
			End Try
		End Function

		''' <summary>
		''' False while the file named by the connection's Data Source does not exist.
		''' </summary>
		Friend Function DatabaseExists() As Boolean
			Dim csb As New DbConnectionStringBuilder With {.ConnectionString = m_sConnectionString}
			Dim oSource As Object = Nothing
			Return Not csb.TryGetValue("Data Source", oSource) OrElse File.Exists(CStr(oSource))
		End Function

		''' <summary>
		''' Runs sSql with aValues as its parameters @p0, @p1...; returns the rows affected.
		''' </summary>
		Friend Function Execute(ByVal sSql As String, ByVal ParamArray aValues() As Object) As Integer
			Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(m_sProviderName)
			Using con As DbConnection = factory.CreateConnection()
				con.ConnectionString = m_sConnectionString
				con.Open()
				Using cmd As DbCommand = con.CreateCommand()
					cmd.CommandText = sSql
					For i As Integer = 0 To aValues.Length - 1
						Dim p As DbParameter = cmd.CreateParameter()
						p.ParameterName = "@p" & i
						p.Value = If(aValues(i), DBNull.Value)
						cmd.Parameters.Add(p)
					Next
					Return cmd.ExecuteNonQuery()
				End Using
			End Using
		End Function
	End Class
End Namespace
