' Holds one alert as a serializable data contract, loading its columns from a DataRow after the
' base class loads its own, using defaults for null columns.
Imports System.Runtime.Serialization

<ParentTable("alerts", "timestamp ASC", "name")>
<DataContract()>
Public Class AlertData
  Inherits BaseData

  <DataMember()> Public name, description, alert_source As String
  <DataMember()> Public alert_source_type, acknowledged_flags As Integer
  <DataMember()> Public timestamp As Date

  <FieldNotSynchronized()> <DataMember()> Public user_id As Integer

  Public Sub New()
  End Sub

  Public Sub New(ByVal dr As DataRow)
    Fill(dr)
  End Sub

  Public Overrides Sub Fill(ByVal dr As System.Data.DataRow)
    ' The base columns are read first, so the alert-specific fields below are set afterwards.
    MyBase.Fill(dr)
    name = NullToString(dr("name"), "")
    description = NullToString(dr("description"), "")
    alert_source = NullToString(dr("alert_source"), "")
    ' The -1 default keeps a null type or flag value distinct from a stored 0.
    alert_source_type = NullToInteger(dr("alert_source_type"), -1)
    acknowledged_flags = NullToInteger(dr("acknowledged_flags"), -1)
    timestamp = NullToDate(dr("timestamp"))
  End Sub

  Public Overrides Function GetSingularName() As String
    Return "Alert"
  End Function

  Public Overrides Function GetPluralName() As String
    Return "Alerts"
  End Function
End Class
