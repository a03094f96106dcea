''' <summary>
'''   Randomly generates census first names.
''' </summary>
Public Class FirstNameGenerator
	Inherits CensusNameGenerator

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator that generates either male or female names.
	''' </summary>
	Public Sub New()
		Me.New(Genders.Either)
	End Sub

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	''' <param name="gender">
	'''   The gender(s) of the generated names.
	''' </param>
	Public Sub New(ByVal gender As Genders)
		' A Genders value with neither flag set loads no files. The resulting empty list makes
		' every Generate call throw.
		MyBase.New(FirstNameList(gender))
	End Sub

#End Region

#Region " Enumerations "

	''' <summary>
	'''   Represents the gender(s) of the generated first name.
	''' </summary>
	<Flags()> _
	Public Enum Genders

		''' <summary>
		'''   A female first name.
		''' </summary>
		Female = 1

		''' <summary>
		'''   A male first name.
		''' </summary>
		Male = 2

		''' <summary>
		'''   Either a male or female first name.
		''' </summary>
		Either = Female Or Male

	End Enum

#End Region

#Region " Implementation "

	Private Shared Function FirstNameList(ByVal gender As Genders) As System.Collections.Generic.IList(Of String)
		Dim names As New System.Collections.Generic.List(Of String)
		' With Either, the female list is added before the male list and duplicates are kept.
		' A name found in both files is therefore twice as likely to be picked.
		If ((gender And Genders.Female) = Genders.Female) Then
			names.AddRange(NameList("SampleData\dist_female_first.txt"))
		End If
		If ((gender And Genders.Male) = Genders.Male) Then
			names.AddRange(NameList("SampleData\dist_male_first.txt"))
		End If
		Return names
	End Function

#End Region

End Class
