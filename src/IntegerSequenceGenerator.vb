''' <summary>
'''   Generates a sequence of integers.
''' </summary>
''' <remarks>
'''   Objects of type <c>IntegerSequenceGenerator</c> can be used
'''   by <see cref="System.Data.DataColumn.AutoIncrement"/>
'''   properties to generate primary keys.
''' </remarks>
Public Class IntegerSequenceGenerator
	Inherits DataGeneratorBase(Of Integer)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator with an initial seed value of
	'''   <c>0</c> and a step interval of <c>1</c>.
	''' </summary>
	Public Sub New()
		Me.New(0, 1)
	End Sub

	''' <summary>
	'''   Creates a new generator with the specified initial seed
	'''   and step interval.
	''' </summary>
	''' <param name="seed">The initial seed value of the sequence.</param>
	''' <param name="step">The interval between successive integers in the sequence.</param>
	Public Sub New(ByVal seed As Integer, ByVal [step] As Integer)
		MyBase.New()
		m_InitialSeed = seed
		m_Seed = m_InitialSeed
		m_Step = [step]
	End Sub

#End Region

#Region " DataGeneratorBase(Of Integer) Members "

	''' <summary>
	'''   Generates the next integer in the sequence.
	''' </summary>
	''' <returns>
	'''   The next integer in the sequence.
	''' </returns>
	Public Overrides Function Generate() As Integer
		' The seed itself is never returned first. Seed 0 with step 1 yields 1, 2, 3 and so
		' on. When adding the step would pass Integer.MaxValue (or Integer.MinValue, for a
		' negative step), the sequence restarts and returns the initial seed.
		If (m_Step >= 0 AndAlso m_Seed <= Integer.MaxValue - m_Step) OrElse _
		 (m_Step < 0 AndAlso m_Seed >= Integer.MinValue - m_Step) Then
			m_Seed += m_Step
		Else
			m_Seed = m_InitialSeed
		End If
		Return m_Seed
	End Function

#End Region

#Region " Implementation "

	Private m_Seed As Integer
	Private m_InitialSeed As Integer
	Private m_Step As Integer

#End Region

End Class
