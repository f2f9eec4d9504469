Imports System.Runtime.Serialization

''' <summary>
''' One page of a search: the text to look for, an optional time span (UTC) and the page (from 0)
''' of page_size records.
''' </summary>
<DataContract()>
Public Class SearchFilterData
	<DataMember> Public search_text As String
	<DataMember> Public start_time, end_time As Nullable(Of Date)
	<DataMember> Public page, page_size As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal sFilter As String, ByVal startTime As Nullable(Of Date), ByVal endTime As Nullable(Of Date), ByVal iPage As Integer, ByVal iPageSize As Integer)
		search_text = sFilter
		start_time = startTime
		end_time = endTime
		page = iPage
		page_size = iPageSize
	End Sub
End Class
