''' <summary>
''' Template versions are numbered 1 to 3, starting at one rather than zero.
''' </summary>
Public Enum TemplateVersion
	Version1 = 1
	Version2
	Version3
End Enum
