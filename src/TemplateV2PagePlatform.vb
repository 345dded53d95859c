''' <summary>
''' Version-2 page platform values, where PocketPC is 0 and Desktop is 1.
''' </summary>
Public Enum TemplateV2PagePlatform
	PocketPC
	Desktop
End Enum
