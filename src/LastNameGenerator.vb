''' <summary>
'''   Randomly generates census last names.
''' </summary>
Public Class LastNameGenerator
	Inherits CensusNameGenerator

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	Public Sub New()
		' The path is relative, so the file is resolved against the current directory each
		' time an instance is constructed.
		MyBase.New(NameList("SampleData\dist_all_last.txt"))
	End Sub

#End Region

End Class
