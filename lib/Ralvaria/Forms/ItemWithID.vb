Namespace Forms
	''' <summary>
	''' An entry of a combo box or list box: the text shown (Name) and the record it stands for (ID,
	''' a number or a text key).
	''' </summary>
	Public Class ItemWithID
		Public Property Name As String
		Public Property ID As Object

		Public Sub New(ByVal sName As String, ByVal oID As Object)
			Name = sName
			ID = oID
		End Sub

		Public Overrides Function ToString() As String
			Return Name
		End Function

		''' <summary>
		''' ID of the selected entry (the id of a selected record), or oDefault when none is selected.
		''' </summary>
		Public Shared Function GetComboIDValue(ByVal cbo As ComboBox, Optional ByVal oDefault As Object = Nothing) As Object
			If TypeOf cbo.SelectedItem Is Models.BaseData Then Return DirectCast(cbo.SelectedItem, Models.BaseData).id
			Dim item As ItemWithID = TryCast(cbo.SelectedItem, ItemWithID)
			Return If(item Is Nothing, oDefault, item.ID)
		End Function

		''' <summary>
		''' Selects the entry whose ID equals oID (5 and "5" are equal). When none does, the box
		''' is left without a selection, whatever bFlag the caller gives (a record without the
		''' id shows none; the callers that need an entry pick their default after).
		''' </summary>
		Public Shared Sub SetComboEntry(ByVal cbo As ComboBox, ByVal oID As Object, Optional ByVal bFlag As Boolean = True)
			cbo.SelectedIndex = FindID(cbo.Items, oID)
		End Sub

		''' <summary>
		''' SetComboEntry for a list box.
		''' </summary>
		Public Shared Sub SetComboEntryListBox(ByVal lst As ListBox, ByVal iID As Integer, Optional ByVal bClearIfNotFound As Boolean = True)
			Dim iIndex As Integer = FindID(lst.Items, iID)
			If iIndex >= 0 OrElse bClearIfNotFound Then lst.SelectedIndex = iIndex
		End Sub

		Private Shared Function FindID(ByVal items As IList, ByVal oID As Object) As Integer
			If oID Is Nothing Then Return -1
			For i As Integer = 0 To items.Count - 1
				Dim item As ItemWithID = TryCast(items(i), ItemWithID)
				If item IsNot Nothing AndAlso item.ID IsNot Nothing AndAlso item.ID.ToString() = oID.ToString() Then Return i
			Next
			Return -1
		End Function
	End Class

	''' <summary>
	''' An entry that also carries its record (oObject).
	''' </summary>
	Public Class ItemWithIDAndObject
		Inherits ItemWithID
		Public Property oObject As Object

		Public Sub New(ByVal sName As String, ByVal oID As Object, ByVal oObj As Object)
			MyBase.New(sName, oID)
			oObject = oObj
		End Sub
	End Class

	''' <summary>
	''' An entry that also tells which field its text comes from (such as "badge_no").
	''' </summary>
	Public Class ItemWithIDAndType
		Inherits ItemWithID
		Public Property Type As String

		Public Sub New(ByVal sName As String, ByVal oID As Object, ByVal sType As String)
			MyBase.New(sName, oID)
			Type = sType
		End Sub
	End Class

	''' <summary>
	''' A list box entry: the text shown (Value) and the record id.
	''' </summary>
	Public Class ListItemWithID
		Public Property Value As String
		Public Property ID As Integer

		Public Sub New(ByVal sValue As String, ByVal iID As Integer)
			Value = sValue
			ID = iID
		End Sub

		Public Overrides Function ToString() As String
			Return Value
		End Function

		''' <summary>
		''' Index in lst of the entry with the id of item, or -1.
		''' </summary>
		Public Shared Function GetListIdIndex(ByVal item As ListItemWithID, ByVal lst As ListBox) As Integer
			For i As Integer = 0 To lst.Items.Count - 1
				Dim other As ListItemWithID = TryCast(lst.Items(i), ListItemWithID)
				If other IsNot Nothing AndAlso other.ID = item.ID Then Return i
			Next
			Return -1
		End Function
	End Class
End Namespace
