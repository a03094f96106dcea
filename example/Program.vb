''' <summary>
'''   Prints a few rows of people made by the library's generators. Run it where SampleData/
'''   lies, as the build output does.
''' </summary>
Module Program

	Sub Main()
		Const count As Integer = 5
		Dim ids As IList(Of Integer) = New IntegerSequenceGenerator().Generate(count)
		Dim names As IList(Of String) = New FormatGenerator("{0} {1}", New Object() {New FirstNameGenerator(), New LastNameGenerator()}).Generate(count)
		Dim births As IList(Of Date) = New DateTimeGenerator(#1/1/1950#, #12/31/2005#).Generate(count)
		Dim scores As IList(Of Integer?) = New NullableGenerator(Of Integer)(New IntegerGenerator(0, 100), 0.3).Generate(count)
		Dim active As IList(Of Boolean) = New BooleanGenerator().Generate(count)
		For i As Integer = 0 To count - 1 Step 1
			Console.WriteLine("{0,3}  {1,-20} {2:yyyy-MM-dd}  score {3,-4} active {4}", ids(i), names(i), births(i), scores(i), active(i))
		Next i
	End Sub

End Module
