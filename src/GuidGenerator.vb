''' <summary>
'''   Generates random guids.
''' </summary>
Public Class GuidGenerator
	Inherits DataGeneratorBase(Of Guid)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

#End Region

#Region " DataGeneratorBase(Of Guid) Members "

	''' <summary>
	'''   Generates a random guid.
	''' </summary>
	''' <returns>
	'''   The generated guid.
	''' </returns>
	Public Overrides Function Generate() As Guid
		' No Random field is needed here, because Guid.NewGuid supplies its own randomness on
		' every call.
		Return Guid.NewGuid
	End Function

#End Region

End Class
