Imports System.Data.Common
Imports System.Drawing
Imports System.IO

Namespace Global.Ralvaria
	''' <summary>
	''' The shared library rules the pages rest on: search filters, safe conversions, stored
	''' settings, combo selection, photo sizes and the client log.
	''' </summary>
	Public Class RalvariaTests
		<Fact>
		Public Sub SqlWhereLikeFiltersAnyFieldLiterally()
			Dim dt As New DataTable
			dt.Columns.Add("name", GetType(String))
			dt.Columns.Add("badge no", GetType(Integer))
			dt.Rows.Add("O'Brien 50%", 7)
			dt.Rows.Add("Smith", 1234)
			Dim lstFields As New List(Of String) From {"name", "badge no"}
			' Applies the generated expression as a DataView filter, so it must be valid DataView
			' syntax and must match the integer column as text.
			Dim Count = Function(sText As String) New DataView(dt, Utilities.modGeneral.CreateSqlWhereLike(lstFields, sText), "", DataViewRowState.CurrentRows).Count
			' The quote in o'b is handled inside the expression, so O'Brien is found.
			Assert.Equal(1, Count("o'b"))
			Assert.Equal(1, Count("0%"))
			Assert.Equal(0, Count("[x]*"))
			' 23 is found inside 1234 through the integer column; empty text filters nothing, so
			' both rows count.
			Assert.Equal(1, Count("23"))
			Assert.Equal(2, Count(""))
		End Sub

		<Fact>
		Public Sub NullConversionsFallBackOnDBNullAndBadInput()
			Assert.Equal("x", Utilities.modGeneral.NullToString(DBNull.Value, "x"))
			Assert.Equal("5", Utilities.modGeneral.NullToString(5))
			' Without a default, DBNull gives -1.
			Assert.Equal(-1, Utilities.modGeneral.NullToInteger(DBNull.Value))
			' A decimal string is not a whole number, so the default of 0 is returned; a leading
			' space is accepted, giving 12.
			Assert.Equal(0, Utilities.modGeneral.NullToInteger("3.5", 0))
			Assert.Equal(12, Utilities.modGeneral.NullToInteger(" 12", 0))
			' A string that is not a date and DBNull both give the same fixed fallback date, while
			' NullableToDate gives Nothing.
			Assert.Equal(#1/1/1970#, Utilities.modGeneral.NullToDate("no date"))
			Assert.Equal(#1/1/1970#, Utilities.modGeneral.NullToDate(DBNull.Value))
			Assert.Null(Utilities.modGeneral.NullableToDate(DBNull.Value))
			Assert.True(Utilities.modGeneral.NullToBool("yes", True))
			Assert.False(Utilities.modGeneral.NullToBoolean(DBNull.Value))
			Assert.True(Utilities.modGeneral.NullToBoolean("True"))
		End Sub

		<Fact>
		Public Sub Base64SettingsRoundTripAndBadInput()
			' The Decimal and Boolean values come back with their types intact after the round
			' trip.
			Dim ht As New Hashtable From {{"username", "tm"}, {"power", 12.5D}, {"query_mode", True}}
			Dim htBack As Hashtable = Utilities.modGeneral.DeSerializeDataFromB64(Utilities.modGeneral.SerializeDatatoB64(ht))
			Assert.Equal("tm", htBack("username"))
			Assert.Equal(12.5D, htBack("power"))
			Assert.Equal(True, htBack("query_mode"))
			' Empty text, text that is not Base64, and Base64 of bytes that are not a serialized
			' table all give Nothing rather than throwing.
			Assert.Null(Utilities.modGeneral.DeSerializeDataFromB64(""))
			Assert.Null(Utilities.modGeneral.DeSerializeDataFromB64("not base64!"))
			Assert.Null(Utilities.modGeneral.DeSerializeDataFromB64(Convert.ToBase64String({1, 2, 3})))
		End Sub

		<Fact>
		Public Sub ComboEntriesAreFoundByID()
			Using cbo As New Windows.Forms.ComboBox
				cbo.Items.AddRange({New Forms.ItemWithID("One", 1), New Forms.ItemWithID("Two", 2)})
				' Nothing is selected yet, so the given default of -1 is returned.
				Assert.Equal(-1, Forms.ItemWithID.GetComboIDValue(cbo, -1))
				' The id can be given as text.
				Forms.ItemWithID.SetComboEntry(cbo, "2")
				Assert.Equal(2, Forms.ItemWithID.GetComboIDValue(cbo))
				Forms.ItemWithID.SetComboEntry(cbo, 9, False) ' a record without the id shows none, as the record forms call it
				Assert.Equal(-1, cbo.SelectedIndex)
				' Without a default, GetComboIDValue gives Nothing when nothing is selected.
				Assert.Null(Forms.ItemWithID.GetComboIDValue(cbo))
			End Using
		End Sub

		<Fact>
		Public Sub ThumbnailsFitTheirSize()
			Dim baPhoto As Byte() = Forms.modImageProcessing.ConvertImageToByteArray(New Bitmap(300, 150))
			Dim Size = Function(ba As Byte()) Forms.modImageProcessing.ByteArrayToImage(ba).Size
			' Fitting 300 by 150 into 100 by 50 keeps the 2:1 ratio exactly.
			Assert.Equal(New Size(100, 50), Size(Forms.modImageProcessing.ConvertPictureToThumbnail(baPhoto, 100, 50)))
			' With the fourth argument True, a 50 by 80 request yields a square of 50 by 50.
			Assert.Equal(New Size(50, 50), Size(Forms.modImageProcessing.ConvertPictureToThumbnail(baPhoto, 50, 80, True, Nothing, Nothing)))
			' A request wider than the photo leaves it at its own 300 by 150; it is not enlarged.
			Assert.Equal(New Size(300, 150), Size(Forms.modImageProcessing.ConvertPictureToThumbnail(baPhoto, 1024, 85)))
		End Sub

		<Fact>
		Public Sub LogEntryReachesTheClientLogTable()
			' A new SQLite file for each run, so the single row read below can only come from this
			' test.
			Dim sDb As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db3")
			Dim sConStr As String = "Data Source=" & sDb & ";Version=3;"
			Dim cLog As New Utilities.cDb(sConStr, "System.Data.SQLite")
			Assert.True(cLog.CreateLogFile(sConStr, "client_log"))
			' AddToDatabaseLog is given no connection string, so the row that reaches this file
			' shows it writes to the database CreateLogFile set up.
			Utilities.Logging.DatabaseLogger.AddToDatabaseLog("door 4 offline", Utilities.Logging.LOG_TYPE.WARNING, Utilities.Logging.LOG_SOURCE.GUI)
			Using con As DbConnection = DbProviderFactories.GetFactory("System.Data.SQLite").CreateConnection()
				con.ConnectionString = sConStr
				con.Open()
				Using cmd As DbCommand = con.CreateCommand()
					' SQLite's || joins the type, source and message into one value for a single
					' comparison.
					cmd.CommandText = "SELECT log_type || ' ' || log_source || ' ' || message FROM client_log"
					Assert.Equal("WARNING GUI door 4 offline", cmd.ExecuteScalar())
				End Using
			End Using
		End Sub
	End Class
End Namespace
