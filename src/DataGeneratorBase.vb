''' <summary>
'''   Implements shared behavior for data generators.
''' </summary>
''' <typeparam name="T">
'''   The type of generated data.
''' </typeparam>
Public MustInherit Class DataGeneratorBase(Of T)
	Implements IDataGenerator(Of T)

#Region " Constructors "

	''' <summary>
	'''   Creates a new data generator.
	''' </summary>
	Protected Sub New()
		MyBase.New()
	End Sub

#End Region

#Region " IDataGenerator(Of T) Members "

	''' <summary>
	'''   Generates some data.
	''' </summary>
	''' <returns>
	'''   The generated data.
	''' </returns>
	Public MustOverride Function Generate() As T Implements IDataGenerator(Of T).Generate

	''' <summary>
	'''   Generates a list of data.
	''' </summary>
	''' <param name="count">
	'''   The number of items to generate.
	''' </param>
	''' <returns>
	'''   The generated data.
	''' </returns>
	''' <exception cref="ArgumentOutOfRangeException">
	'''   <paramref name="count"/> is negative.
	''' </exception>
	Public Function Generate(ByVal count As Integer) As System.Collections.Generic.IList(Of T) Implements IDataGenerator(Of T).Generate
		' A negative count throws, and zero returns an empty collection. Each item comes from
		' its own Generate call, so a stateful generator advances count times.
		If (count < 0) Then
			Throw New ArgumentOutOfRangeException("count")
		End If
		Dim list As New System.Collections.ObjectModel.Collection(Of T)
		For i As Integer = 1 To count Step 1
			list.Add(Me.Generate())
		Next i
		Return list
	End Function

#End Region

#Region " IDataGenerator Explicit Members "

	Public Function Generate1() As Object Implements IDataGenerator.Generate
		Return Generate()
	End Function

	''' <summary>
	''' The results are copied into a new List(Of Object) because an IList(Of T) cannot be
	''' converted to IList(Of Object). Value types are boxed, and a negative count still throws.
	''' </summary>
	Public Function Generate1(ByVal count As Integer) As System.Collections.Generic.IList(Of Object) Implements IDataGenerator.Generate
		Dim items As New System.Collections.Generic.List(Of Object)
		For Each item As T In Me.Generate(count)
			items.Add(item)
		Next item
		Return items
	End Function

#End Region

End Class
