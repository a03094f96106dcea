Imports System.String

''' <summary>
'''   Generates a formatted string with generated arguments
'''   via <see cref="IDataGenerator.Generate"/>.
''' </summary>
''' <remarks>
'''   Objects implementing <see cref="IDataGenerator"/> that
'''   are passed as the arguments will have
'''   <see cref="IDataGenerator.Generate"/> invoked and the
'''   result passed to the underlying
'''   <see cref="String.Format(String, Object())"/>
'''   method.
''' </remarks>
Public Class FormatGenerator
	Inherits DataGeneratorBase(Of String)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator.
	''' </summary>
	''' <param name="format">
	'''   A composite format string.
	''' </param>
	''' <param name="args">
	'''   The format arguments.
	''' </param>
	''' <exception cref="ArgumentNullException">
	'''   <paramref name="format"/> is null or empty.
	'''   -or-
	'''   <paramref name="args"/> is null.
	''' </exception>
	Public Sub New(ByVal format As String, ByVal args As Object())
		MyBase.New()
		' An empty format is rejected with the same ArgumentNullException as a null format.
		If String.IsNullOrEmpty(format) Then
			Throw New ArgumentNullException("format")
		ElseIf (args Is Nothing) Then
			Throw New ArgumentNullException("args")
		End If
		m_Format = format
		m_Args = args
	End Sub

#End Region

#Region " DataGeneratorBase(Of String) Members "

	''' <summary>
	'''   Generates the formatted string.
	''' </summary>
	''' <returns>
	'''   The formatted string.
	''' </returns>
	Public Overrides Function Generate() As String
		' Working on a copy leaves the stored arguments holding their generators, so each call
		' draws fresh values. Only top-level elements are inspected, and any other object is
		' passed through unchanged.
		Dim args(m_Args.Length - 1) As Object
		Array.Copy(m_Args, args, m_Args.Length)
		For i As Integer = 0 To args.Length - 1 Step 1
			Dim arg As Object = args(i)
			Dim generator As IDataGenerator = TryCast(arg, IDataGenerator)
			If (generator IsNot Nothing) Then
				args(i) = generator.Generate
			End If
		Next i
		' For example, "{0} {1}" with a FirstNameGenerator and a LastNameGenerator yields a
		' first name, a space and a last name. Too few arguments cause String.Format to throw
		' FormatException.
		Return String.Format(m_Format, args)
	End Function

#End Region

#Region " Implementation "

	Private m_Format As String
	Private m_Args As Object()

#End Region

End Class
