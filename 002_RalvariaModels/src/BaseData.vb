Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>
''' Base of every record. Each model names its table with ParentTable and sends its columns as
''' public DataMember fields; a new record has id -1 until it is saved.
''' </summary>
<DataContract()>
Public Class BaseData
	<DataMember> Public id As Integer = -1
	<DataMember> Public external_id As String
	''' <summary>
	''' Empty or Nothing while the record is live; the time it was deleted otherwise.
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public deleted_at As String
	''' <summary>
	''' The dependent records that GetDataObjectAndDepedencies loads with this one.
	''' </summary>
	<FieldNotSynchronized> <DataMember> Public lstDependencies As List(Of BaseDataDependency)

	Public Sub New()
	End Sub

	Public Sub New(ByVal dr As DataRow)
		Fill(dr)
	End Sub

	''' <summary>
	''' Reads the base columns. Only id is required; deleted_at and external_id are read when the
	''' row has them.
	''' </summary>
	Public Overridable Sub Fill(ByVal dr As DataRow)
		id = modSafeCasts.NullToInteger(dr("id"), -1)
		If dr.Table.Columns.Contains("external_id") Then external_id = modSafeCasts.NullToString(dr("external_id"), Nothing)
		If dr.Table.Columns.Contains("deleted_at") Then deleted_at = modSafeCasts.NullToString(dr("deleted_at"), Nothing)
	End Sub

	Public Overridable Function GetSingularName() As String
		Return Me.GetType.Name
	End Function

	Public Overridable Function GetPluralName() As String
		Return GetSingularName() & "s"
	End Function

	''' <summary>
	''' The value of the name column that ParentTable names, or the id when the type has none.
	''' </summary>
	Public Overrides Function ToString() As String
		Dim pt As ParentTableAttribute = ParentTableAttribute.GetFor(Me.GetType)
		If pt IsNot Nothing Then
			Dim fi As FieldInfo = Me.GetType.GetField(pt.NameField)
			If fi IsNot Nothing Then Return modSafeCasts.NullToString(fi.GetValue(Me), "")
		End If
		Return CStr(id)
	End Function

	''' <summary>
	''' The model class of an ApplicationDataTypes member (members are named after their class), or
	''' Nothing when this library has no such class.
	''' </summary>
	Public Shared Function GetTypeFromApplicationDataType(ByVal adt As ApplicationDataTypes) As Type
		Return GetType(BaseData).Assembly.GetType(GetType(BaseData).Namespace & "." & adt.ToString, False, True)
	End Function
End Class

''' <summary>
''' One record that depends on another (a user's badges, a group's readers...).
''' </summary>
<DataContract()>
Public Class BaseDataDependency
	<DataMember> Public data As BaseData

	Public Sub New()
	End Sub

	Public Sub New(ByVal bd As BaseData)
		data = bd
	End Sub
End Class

''' <summary>
''' The table a model is stored in, its default order and the column that names a record.
''' </summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class ParentTableAttribute
	Inherits Attribute
	Public ReadOnly TableName As String
	Public ReadOnly OrderBy As String
	Public ReadOnly NameField As String

	Public Sub New(ByVal sTableName As String, ByVal sOrderBy As String, ByVal sNameField As String)
		TableName = sTableName
		OrderBy = sOrderBy
		NameField = sNameField
	End Sub

	Public Shared Function GetFor(ByVal t As Type) As ParentTableAttribute
		Return CType(Attribute.GetCustomAttribute(t, GetType(ParentTableAttribute), True), ParentTableAttribute)
	End Function
End Class

''' <summary>
''' A field that the handheld synchronisation leaves out (useInSDK: the SDK still uses it).
''' </summary>
<AttributeUsage(AttributeTargets.Field)>
Public Class FieldNotSynchronizedAttribute
	Inherits Attribute
	Public useInSDK As Boolean
End Class

''' <summary>
''' A field that a record may not save empty.
''' </summary>
<AttributeUsage(AttributeTargets.Field)>
Public Class NotEmptyAttribute
	Inherits Attribute
End Class

''' <summary>
''' The longest text a field may hold.
''' </summary>
<AttributeUsage(AttributeTargets.Field)>
Public Class MaxStringLengthAttribute
	Inherits Attribute
	Public max_length As Integer
End Class
