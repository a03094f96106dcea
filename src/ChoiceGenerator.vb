''' <summary>
'''   Selects a random choice from a list of choices.
''' </summary>
''' <typeparam name="T">
'''   The type of choice to generate.
''' </typeparam>
Public Class ChoiceGenerator(Of T)
	Inherits DataGeneratorBase(Of T)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	''' <param name="choices">
	'''   The list of choices from which to select.
	''' </param>
	''' <exception cref="ArgumentNullException">
	'''   <paramref name="choices"/> is null.
	''' </exception>
	Public Sub New(ByVal choices As System.Collections.Generic.IList(Of T))
		MyBase.New()
		' The list is kept by reference, not copied, so later changes to it show up in later
		' picks.
		If (choices Is Nothing) Then
			Throw New ArgumentNullException("choices")
		End If
		m_Random = New Random
		m_Choices = choices
	End Sub

#End Region

#Region " DataGeneratorBase(Of T) Members "

	''' <summary>
	'''   Generates a random choice from the list of choices.
	''' </summary>
	''' <returns>
	'''   A randomly selected choice.
	''' </returns>
	Public Overrides Function Generate() As T
		' Random.Next excludes its upper bound, so every index from 0 to Count - 1 can be
		' picked. An empty list throws when it is indexed.
		Dim index As Integer = m_Random.Next(0, m_Choices.Count)
		Return m_Choices(index)
	End Function

#End Region

#Region " Implementation "

	Private m_Random As Random
	Private m_Choices As System.Collections.Generic.IList(Of T)

#End Region

End Class
