''' <summary>
''' Version-1 tags start at 1, so Header is 1 and ComboBox is 7.
''' </summary>
Public Enum TemplateV1FileTag
	Header = 1
	Page
	Control
	Label
	TextBox
	ProtectedTextBox
	ComboBox
End Enum
