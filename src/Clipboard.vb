''' <summary>
''' Holds one cut or copied object in shared fields, with a status recording how it got there. Cut
''' also calls the object's DoCut, while Copy only stores it. Paste returns a cut object once and
''' then empties the holder, but returns a clone of a copied object and keeps the original for later
''' pastes. Reset, Cut, Copy and any non-empty Paste raise StatusChange.
''' </summary>
Public NotInheritable Class Clipboard
	Protected Enum ClipboardStatus As Integer
		Empty = 0
		Cutting = 1
		Copying = 2
	End Enum

	Public Shared Event StatusChange()

	Protected Shared _CurrentStatus As ClipboardStatus = ClipboardStatus.Empty
	Protected Shared _CurrentObject As IClipboardObject

	Public Shared Function CanPaste() As Boolean
		Return (_CurrentStatus <> ClipboardStatus.Empty)
	End Function

	Public Shared Function CanPaste(ByVal type As System.Type) As Boolean
		If _CurrentStatus = ClipboardStatus.Empty Then
			Return False
		End If
		' Exact type match only, so a subclass of the given type answers False.
		Return _CurrentObject.GetType.Equals(type)
	End Function

	Public Shared Sub Reset()
		_CurrentStatus = ClipboardStatus.Empty
		_CurrentObject = Nothing
		RaiseEvent StatusChange()
	End Sub

	Public Shared Sub Cut(ByVal clipboardObject As IClipboardObject)
		_CurrentStatus = ClipboardStatus.Cutting
		_CurrentObject = clipboardObject
		clipboardObject.DoCut()
		RaiseEvent StatusChange()
	End Sub

	Public Shared Sub Copy(ByVal clipboardObject As IClipboardObject)
		_CurrentStatus = ClipboardStatus.Copying
		_CurrentObject = clipboardObject
		RaiseEvent StatusChange()
	End Sub

	Public Shared Function Paste() As IClipboardObject
		Dim tmpObject As IClipboardObject
		Select Case _CurrentStatus
			Case ClipboardStatus.Empty
				Return Nothing
			Case ClipboardStatus.Cutting
				' Kept aside because the fields are cleared before returning.
				tmpObject = _CurrentObject
				_CurrentStatus = ClipboardStatus.Empty
				_CurrentObject = Nothing
				RaiseEvent StatusChange()
				Return tmpObject
			Case ClipboardStatus.Copying
				RaiseEvent StatusChange()
				' Each paste gets a fresh clone, so repeated pastes never share one instance.
				Return CType(_CurrentObject.Clone, IClipboardObject)
		End Select
	End Function
End Class
