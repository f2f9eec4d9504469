Imports System.Globalization
Imports System.Reflection
Imports System.Resources
Imports System.Text.RegularExpressions

Namespace Forms
	''' <summary>
	''' Base form of the program's dialogs and pages: localized strings and right-to-left layout.
	''' </summary>
	Public Class frmRTLBase
		Inherits Form

		Private Shared ReadOnly s_oLock As New Object
		Private Shared s_lstResources As List(Of ResourceManager)

		''' <summary>
		''' The string sKey names in the program's resources (for the current UI culture); when no
		''' resource holds it, the key's own words: "frmMain_12855_Some_Words" gives "Some Words",
		''' "frmMain_Failed_to_open" gives "Failed to open", "zone_colon" gives "zone:".
		''' </summary>
		Public Function GetLocalizedResource(ByVal sKey As String) As String
			If String.IsNullOrEmpty(sKey) Then Return ""
			Dim aManagers As ResourceManager()
			SyncLock s_oLock
				aManagers = GetProgramResources().ToArray()
			End SyncLock
			For Each rm As ResourceManager In aManagers
				Try
					Dim s As String = rm.GetString(sKey)
					If s IsNot Nothing Then Return s
				Catch ex As InvalidCastException
					' The key names a resource that is no string.
				Catch
					' A resource set this manager cannot read is not asked again.
					SyncLock s_oLock
						s_lstResources.Remove(rm)
					End SyncLock
				End Try
			Next
			Dim m As Match = Regex.Match(sKey, "^[A-Za-z0-9]+_\d+_(.*)$")
			Dim sWords As String = If(m.Success, m.Groups(1).Value, If(sKey.StartsWith("frm") AndAlso sKey.Contains("_"), sKey.Substring(sKey.IndexOf("_"c) + 1), sKey)).Replace("_", " ")
			Return If(sWords.EndsWith(" colon"), sWords.Substring(0, sWords.Length - 6) & ":", sWords)
		End Function

		''' <summary>
		''' Mirrors the form when the current UI culture is written right to left.
		''' </summary>
		Public Sub ApplyRTL()
			If CultureInfo.CurrentUICulture.TextInfo.IsRightToLeft Then
				Me.RightToLeft = Windows.Forms.RightToLeft.Yes
				Me.RightToLeftLayout = True
			End If
		End Sub

		''' <summary>
		''' One ResourceManager per resource set of the program (the entry assembly).
		''' </summary>
		Private Shared Function GetProgramResources() As List(Of ResourceManager)
			If s_lstResources Is Nothing Then
				Dim lst As New List(Of ResourceManager)
				Dim asm As Assembly = Assembly.GetEntryAssembly()
				If asm IsNot Nothing Then
					For Each sName As String In asm.GetManifestResourceNames()
						If sName.EndsWith(".resources") Then lst.Add(New ResourceManager(sName.Substring(0, sName.Length - 10), asm))
					Next
				End If
				s_lstResources = lst
			End If
			Return s_lstResources
		End Function
	End Class
End Namespace
