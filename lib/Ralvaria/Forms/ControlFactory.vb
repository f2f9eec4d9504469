Imports System.ComponentModel

Namespace Forms
	''' <summary>
	''' Copies controls that serve as templates.
	''' </summary>
	Public Class ControlFactory
		''' <summary>
		''' A new control of the type of ctl with its settable, designer-visible properties copied
		''' (text, bounds, colours, font, tag, name...). Child controls are not copied: the caller
		''' clones and adds them itself.
		''' </summary>
		Public Shared Function CloneCtrl(ByVal ctl As Control) As Control
			Dim ctlNew As Control = CType(Activator.CreateInstance(ctl.GetType()), Control)
			For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(ctl)
				If pd.IsReadOnly OrElse pd.Name = "Parent" OrElse pd.SerializationVisibility = DesignerSerializationVisibility.Hidden Then Continue For
				Try
					pd.SetValue(ctlNew, pd.GetValue(ctl))
				Catch
					' A property the new control refuses keeps its default.
				End Try
			Next
			Return ctlNew
		End Function
	End Class
End Namespace
