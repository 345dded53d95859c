''' <summary>
''' Template file tags, numbered from zero: Header, Page and Field.
''' </summary>
Public Enum TemplateFileTag
	Header
	Page
	[Field]
End Enum
