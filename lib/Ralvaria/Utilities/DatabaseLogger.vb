Imports System.IO

Namespace Utilities.Logging
	''' <summary>
	''' The kind of a log entry, written into the log by name.
	''' </summary>
	Public Enum LOG_TYPE
		[ERROR]
		ERROR_LOG
		LOG_ERROR
		LOG_ERR
		ERROR_MSG
		CRITICAL
		DEBUG_LOG_APPLICATION_CRITICAL_ERROR
		ERR_OR_WARNING
		ERR
		EXCEPTION
		ERROR_MESSAGE
		WARNING_LOG
		WARNING
		LT_ERROR
		LOG_EXCEPTION
		DEBUG_LOG_APPLICATION_ERROR
		WARN
		REMINDER
		LOG_DB
		INFO_LOG
		ERROR_LOG_TYPE
		CRITICAL_ERROR
		ERROR_TYPE
	End Enum

	''' <summary>
	''' The part of the system a log entry comes from, written into the log by name.
	''' </summary>
	Public Enum LOG_SOURCE
		CLIENT
		GUI
		LOG_LOCAL
		SYSTEM
		DESKTOP_CLIENT
		LOG_CLIENT
		XPR_CLIENT
		LS_NONE
		UI
		FORMS
		XPOSS
		UNKNOWN
		SOFTWARE
		SERVER
		SCRIPT
	End Enum

	''' <summary>
	''' The client log. Entries (time, type, source, message) go into the log table of the cDb
	''' made last (the client's ClientLog.db3, table client_log) once its database file exists, and
	''' into ClientLog.txt in the application data folder before that or when the table refuses
	''' them.
	''' </summary>
	Public Module DatabaseLogger
		Private ReadOnly m_oLock As New Object
		Private m_cLogDb As cDb
		Private m_sLogTable As String = "client_log"

		''' <summary>
		''' Makes cLogDb the log's database; sTableName, when given, names its log table.
		''' </summary>
		Friend Sub SetLogDatabase(ByVal cLogDb As cDb, ByVal sTableName As String)
			SyncLock m_oLock
				m_cLogDb = cLogDb
				If Not String.IsNullOrEmpty(sTableName) Then m_sLogTable = sTableName
			End SyncLock
		End Sub

		''' <summary>
		''' Records one entry. Never throws: it is called inside Catch blocks.
		''' </summary>
		Public Sub AddToDatabaseLog(ByVal sMsg As String, Optional ByVal eType As LOG_TYPE = LOG_TYPE.ERROR, Optional ByVal eSource As LOG_SOURCE = LOG_SOURCE.CLIENT)
			Try
				Dim dtNow As Date = Now
				SyncLock m_oLock
					If m_cLogDb IsNot Nothing AndAlso m_cLogDb.DatabaseExists() Then
						Try
							m_cLogDb.Execute("INSERT INTO " & m_sLogTable & " (log_time, log_type, log_source, message) VALUES (@p0, @p1, @p2, @p3)", dtNow, eType.ToString(), eSource.ToString(), sMsg)
							Return
						Catch
							' The text file below takes the entry.
						End Try
					End If
					File.AppendAllText(GetAndCreateAppDataPath(True) & "ClientLog.txt", String.Format("{0:yyyy-MM-dd HH:mm:ss}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & Environment.NewLine, dtNow, eType, eSource, sMsg))
				End SyncLock
			Catch
			End Try
		End Sub
	End Module
End Namespace
