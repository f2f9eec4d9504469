Imports System.Runtime.Serialization

''' <summary>
''' What a Freedom board behind an RFID reader holds; badges_on_board is -1 while unknown.
''' </summary>
<ParentTable("freedom_memories", "id ASC", "")>
<DataContract()>
Public Class FreedomMemoryData
	Inherits BaseData
	''' <summary>
	''' All three are read with -1 as the fallback; an empty NameField makes ToString fall back to
	''' the id.
	''' </summary>
	<DataMember> Public rfid_reader_id, badges_on_board, badge_length As Integer

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Calls BaseData.Fill first, then reads the three board columns directly, so each must be in
	''' the row.
	''' </summary>
	Public Overrides Sub Fill(ByVal dr As DataRow)
		MyBase.Fill(dr)
		rfid_reader_id = modSafeCasts.NullToInteger(dr("rfid_reader_id"), -1)
		badges_on_board = modSafeCasts.NullToInteger(dr("badges_on_board"), -1)
		badge_length = modSafeCasts.NullToInteger(dr("badge_length"), -1)
	End Sub

	Public Overrides Function GetSingularName() As String
		Return "Freedom Memory"
	End Function

	Public Overrides Function GetPluralName() As String
		' Overridden since the base would append "s" and give "Freedom Memorys".
		Return "Freedom Memories"
	End Function
End Class
