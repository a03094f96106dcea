''' <summary>
'''   Generates a nullable type based on a known generator.
''' </summary>
''' <typeparam name="T">
'''   A value usable as the underlying type of a nullable type.
''' </typeparam>
Public Class NullableGenerator(Of T As Structure)
	Inherits DataGeneratorBase(Of T?)

#Region " Constructors "

	''' <summary>
	'''   Creates a new instance of the class.
	''' </summary>
	''' <remarks>
	'''   The default probability of a null value is <c>50%</c>.
	''' </remarks>
	''' <param name="generator">
	'''   The <see cref="IDataGenerator(Of T)"/> used if
	'''   <see cref="Generate"/> doesn't return <see langword="null"/>.
	''' </param>
	Public Sub New(ByVal generator As IDataGenerator(Of T))
		Me.New(generator, 0.5)
	End Sub

	''' <summary>
	'''   Creates a new class.
	''' </summary>
	''' <param name="generator">
	'''   The <see cref="IDataGenerator(Of T)"/> used if
	'''   <see cref="Generate"/> doesn't return <see langword="null"/>.
	''' </param>
	''' <param name="nullProbablity">
	'''   The probability that <see cref="Generate"/> will
	'''   return <see langword="null"/>.
	''' </param>
	''' <exception cref="ArgumentNullException">
	'''   <paramref name="generator"/> is <see langword="null"/>.
	''' </exception>
	''' <exception cref="ArgumentOutOfRangeException">
	'''   <paramref name="nullProbablity"/> is less than zero.
	'''   -or-
	'''   <paramref name="nullProbablity"/> is greater than <c>1</c>.
	''' </exception>
	Public Sub New( _
	  ByVal generator As IDataGenerator(Of T), _
	  ByVal nullProbablity As Double _
	)
		MyBase.New()
		If (generator Is Nothing) Then
			Throw New ArgumentNullException("generator")
		ElseIf (nullProbablity < 0 OrElse nullProbablity > 1) Then
			Throw New ArgumentOutOfRangeException("nullProbability")
		End If
		m_Generator = generator
		m_NullProbablity = nullProbablity
		' Each instance owns its own clock-seeded Random. Instances created within the same
		' tick make identical null decisions.
		m_Random = New Random
	End Sub

#End Region

#Region " DataGeneratorBase(Of T?) Members "

	''' <summary>
	'''   Generates a nullable type with specified probability
	'''   the result will be <see langword="null"/>.
	''' </summary>
	''' <returns>
	'''   The nullable type whose underlying value is generated
	'''   with the specified <see cref="IDataGenerator(Of T)"/>.
	''' </returns>
	Public Overrides Function Generate() As T?
		' NextDouble returns a value from 0 up to but excluding 1. With probability 0.25,
		' draws below 0.25 give null, one call in four. A probability of 1 therefore
		' always gives null.
		Dim random As Double = m_Random.NextDouble
		If (random < m_NullProbablity) Then
			Return Nothing
		Else
			' The wrapped generator is called only on the non-null branch, so a stateful
			' generator advances less often than Generate is called.
			Return New T?(m_Generator.Generate)
		End If
	End Function

#End Region

#Region " Implementation "

	Private m_Generator As IDataGenerator(Of T)
	Private m_NullProbablity As Double
	Private m_Random As Random

#End Region

End Class
