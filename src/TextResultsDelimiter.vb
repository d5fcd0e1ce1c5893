''' <summary>
''' Defines the three separator choices that text-formatted results can use.
''' </summary>
Public Enum TextResultsDelimiter
	Comma
	Space
	Tab
End Enum
