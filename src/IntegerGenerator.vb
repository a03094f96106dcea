Imports System.Diagnostics

''' <summary>
'''   Randomly generates 32-bit signed integers within a given
'''   range.
''' </summary>
''' <remarks>
'''   Generated numbers are unsorted. For sorted sequences of
'''   numbers, consider <see cref="IntegerSequenceGenerator"/>.
''' </remarks>
''' <seealso cref="IntegerSequenceGenerator"/>
Public Class IntegerGenerator
	Inherits DataGeneratorBase(Of Integer)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator with the bounds <c>0</c> and
	'''   <see cref="Integer.MaxValue"/> minus one.
	''' </summary>
	Public Sub New()
		' The default maximum stops one below Integer.MaxValue so that the constructor check
		' below passes.
		Me.New(0, Integer.MaxValue - 1)
	End Sub

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	''' <param name="minimum">
	'''   The minimum value of the generated integer (inclusive).
	''' </param>
	''' <param name="maximum">
	'''   The maximum value of the generated integer (inclusive).
	''' </param>
	''' <exception cref="ArgumentOutOfRangeException">
	'''   <paramref name="minimum"/> is greater than <paramref name="maximum"/>.
	'''   -or-
	'''   <paramref name="maximum"/> is <see cref="Integer.MaxValue"/>.
	''' </exception>
	Public Sub New(ByVal minimum As Integer, ByVal maximum As Integer)
		MyBase.New()
		If (minimum > maximum) Then
			Throw New ArgumentOutOfRangeException("minimum")
		End If
		' Generate adds 1 to maximum because Random.Next excludes its upper bound. With
		' Integer.MaxValue that addition would overflow, since Visual Basic arithmetic is
		' checked.
		If (maximum = Integer.MaxValue) Then
			Throw New ArgumentOutOfRangeException("maximum")
		End If
		' Random() seeds from the system clock, so instances created within the same tick
		' produce identical sequences.
		m_Random = New Random
		m_Minimum = minimum
		m_Maximum = maximum
	End Sub

#End Region

#Region " DataGeneratorBase(Of Integer) Members "

	''' <summary>
	'''   Generates a random integer within the range.
	''' </summary>
	''' <returns>
	'''   The generated integer.
	''' </returns>
	Public Overrides Function Generate() As Integer
		Debug.Assert(m_Random IsNot Nothing, "m_Random is null.")
		Return m_Random.Next(m_Minimum, m_Maximum + 1)
	End Function

#End Region

#Region " Implementation "

	Private m_Minimum As Integer
	Private m_Maximum As Integer
	Private m_Random As Random

#End Region

End Class
