''' <summary>
'''   Randomly generates a date and time between two bounds.
''' </summary>
Public Class DateTimeGenerator
	Inherits DataGeneratorBase(Of Date)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator that generates dates in either the past
	'''   or future.
	''' </summary>
	Public Sub New()
		Me.New(TemporalDirection.Either)
	End Sub

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	''' <param name="direction">
	'''   The general area of the current time of the generated date.
	''' </param>
	Public Sub New(ByVal direction As TemporalDirection)
		' Past runs from MinValue to yesterday, and Future runs from tomorrow to MaxValue.
		' Today is excluded from both. Either, zero or any other value covers the whole Date
		' range.
		Me.New(MinimumDate(direction), MaximumDate(direction))
	End Sub

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	''' <param name="minimum">
	'''   The minimum date (inclusive).
	''' </param>
	''' <param name="maximum">
	'''   The maximum date (inclusive).
	''' </param>
	Public Sub New(ByVal minimum As DateTime, ByVal maximum As DateTime)
		MyBase.New()
		' The time of day is dropped here, so generated values always fall at midnight.
		m_Minimum = minimum.Date
		m_Maximum = maximum.Date
		m_Random = New Random
	End Sub

#End Region

#Region " DataGeneratorBase(Of Date) Members "

	''' <summary>
	'''   Generates a random date within the range.
	''' </summary>
	''' <returns>
	'''   The generated date.
	''' </returns>
	Public Overrides Function Generate() As Date
		' The upper bound is one more than the day count, which makes maximum reachable. For a
		' three-day span, Days is 2 and Next(0, 3) yields 0, 1 or 2. The full MinValue to
		' MaxValue span is about 3.65 million days, which fits in an Integer.
		Dim days As Integer = m_Random.Next( _
		 0, _
		 m_Maximum.Subtract(m_Minimum).Days + 1 _
		)
		Return m_Minimum.AddDays(days)
	End Function

#End Region

#Region " Enumerations "

	''' <summary>
	'''   Represents a temporal direction.
	''' </summary>
	<Flags()> _
	Public Enum TemporalDirection
		''' <summary>
		'''   A past direction.
		''' </summary>
		Past = 1

		''' <summary>
		'''   A future direction.
		''' </summary>
		Future = 2

		''' <summary>
		'''   Either a past or future direction.
		''' </summary>
		Either = Past Or Future
	End Enum

#End Region

#Region " Implementation "

	Private m_Minimum As Date
	Private m_Maximum As Date
	Private m_Random As Random

	''' <summary>
	'''   Return the minimum date of the generated date.
	''' </summary>
	''' <param name="direction">
	'''   The general area of the current time of the date to generate.
	''' </param>
	''' <returns>
	'''   The minimum date of the generated date.
	''' </returns>
	Private Shared Function MinimumDate(ByVal direction As TemporalDirection) As Date
		Select Case direction
			Case TemporalDirection.Past : Return Date.MinValue
			Case TemporalDirection.Future : Return Date.Today.AddDays(1)
			Case Else : Return Date.MinValue
		End Select
	End Function

	''' <summary>
	'''   Return the maximum date of the generated date.
	''' </summary>
	''' <param name="direction">
	'''   The general area of the current time of the date to generate.
	''' </param>
	''' <returns>
	'''   The maximum date of the generated date.
	''' </returns>
	Private Shared Function MaximumDate(ByVal direction As TemporalDirection) As Date
		Select Case direction
			Case TemporalDirection.Past : Return Date.Today.AddDays(-1)
			Case TemporalDirection.Future : Return Date.MaxValue
			Case Else : Return Date.MaxValue
		End Select
	End Function

#End Region

End Class
