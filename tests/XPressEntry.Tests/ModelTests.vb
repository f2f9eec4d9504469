''' <summary>
''' The model rules every page rests on: reading a record from a row and finding a record's class.
''' </summary>
Public Class ModelTests
	<Fact>
	Public Sub FillReadsNullAndMissingBaseColumns()
		Dim dt As New DataTable
		dt.Columns.Add("id", GetType(Integer))
		dt.Columns.Add("deleted_at", GetType(String))
		dt.Rows.Add(7, DBNull.Value)
		Dim bd As New BaseData(dt.Rows(0))
		Assert.Equal(7, bd.id)
		Assert.True(String.IsNullOrEmpty(bd.deleted_at))
		Assert.Null(bd.external_id)
	End Sub

	<Fact>
	Public Sub TypeFromApplicationDataType()
		Assert.Equal(GetType(MapData), BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.MapData))
		Assert.Null(BaseData.GetTypeFromApplicationDataType(ApplicationDataTypes.Unknown))
	End Sub
End Class
