''' <summary>
'''   One test a job of the library, then the error paths that the jobs rest on.
''' </summary>
Public Class GeneratorTests

	''' <summary>
	'''   The distinct values of many Generate calls, enough for every value of a small range
	'''   to come back.
	''' </summary>
	Private Shared Function Draws(Of T)(ByVal generator As IDataGenerator(Of T)) As HashSet(Of T)
		' The HashSet drops repeats, so the result is the set of distinct values seen. A thousand
		' draws is taken as enough for ranges as small as -1 to 1 or True/False to show every
		' value.
		Dim values As New HashSet(Of T)
		For i As Integer = 1 To 1000 Step 1
			values.Add(generator.Generate())
		Next i
		Return values
	End Function

	''' <summary>
	'''   The names of a census data file as NameList capitalizes them.
	''' </summary>
	Private Shared Function NamesIn(ByVal sampleFile As String) As String()
		' The path is relative to the working directory, so the tests must run where SampleData
		' lies. Each line keeps only its first space-separated field, lowercased and then
		' title-cased with the invariant culture, so a field SMITH becomes Smith.
		Return IO.File.ReadAllLines(IO.Path.Combine("SampleData", sampleFile)).Select( _
		 Function(line) Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(line.Split(" "c)(0).ToLower())).ToArray()
	End Function

	<Fact()> _
	Public Sub GenerateCountGivesOneItemPerGenerateCall()
		Dim typed As IDataGenerator(Of Integer) = New IntegerSequenceGenerator(10, 5)
		' The seed itself is never returned: with seed 10 and step 5, three calls give 15, 20 and
		' 25.
		Assert.Equal(New Integer() {15, 20, 25}, typed.Generate(3))
		Dim untyped As IDataGenerator = New IntegerSequenceGenerator()
		' Through the untyped interface the same values come back as objects. The default sequence
		' starts at 1.
		Assert.Equal(New Object() {1, 2, 3}, untyped.Generate(3))
		Assert.Empty(untyped.Generate(0))
		' After Generate(3) and Generate(0), a single call gives 4, so Generate(count) advances
		' the same counter that single calls use.
		Assert.Equal(4, untyped.Generate())
	End Sub

	<Fact()> _
	Public Sub GenerateCountRejectsANegativeCount()
		Dim generator As New GuidGenerator()
		' Both the typed overload and the untyped interface overload refuse -1 with the same
		' exception type.
		Assert.Throws(Of ArgumentOutOfRangeException)(Function() generator.Generate(-1))
		Assert.Throws(Of ArgumentOutOfRangeException)(Function() CType(generator, IDataGenerator).Generate(-1))
	End Sub

	<Fact()> _
	Public Sub ChoiceGivesEveryItemAndNothingElse()
		' The draws are sorted before comparing, so neither the order of the input list nor the
		' order of the draws matters.
		Assert.Equal(New String() {"a", "b", "c"}, Draws(New ChoiceGenerator(Of String)(New String() {"c", "a", "b"})).Order())
		Assert.Equal(New Boolean() {False, True}, Draws(New BooleanGenerator()).Order())
	End Sub

	<Fact()> _
	Public Sub ChoiceRejectsNoListAndThrowsOnAnEmptyOne()
		Assert.Throws(Of ArgumentNullException)(Function() New ChoiceGenerator(Of String)(Nothing))
		' An empty list passes the constructor. Only Generate fails, and any exception type is
		' accepted.
		Assert.ThrowsAny(Of Exception)(Function() New ChoiceGenerator(Of String)(New List(Of String)).Generate())
	End Sub

	<Fact()> _
	Public Sub IntegerGivesBothBoundsAndWhatLiesBetween()
		' Both bounds are inclusive, so -1 and 1 each come back.
		Assert.Equal(New Integer() {-1, 0, 1}, Draws(New IntegerGenerator(-1, 1)).Order())
	End Sub

	<Fact()> _
	Public Sub IntegerRejectsAnInvertedRangeAndMaxValue()
		Assert.Throws(Of ArgumentOutOfRangeException)(Function() New IntegerGenerator(2, 1))
		' Integer.MaxValue is refused as an upper bound even though 0 to MaxValue is not inverted.
		Assert.Throws(Of ArgumentOutOfRangeException)(Function() New IntegerGenerator(0, Integer.MaxValue))
	End Sub

	<Fact()> _
	Public Sub SequenceStepsFromItsSeed()
		Dim generator As New IntegerSequenceGenerator(10, 5)
		Assert.Equal(15, generator.Generate())
		Assert.Equal(20, generator.Generate())
		Assert.Equal(1, New IntegerSequenceGenerator().Generate())
		' A negative step counts down: 10 - 3 = 7, then 7 - 3 = 4.
		Assert.Equal(New Integer() {7, 4}, New IntegerSequenceGenerator(10, -3).Generate(2))
	End Sub

	<Fact()> _
	Public Sub SequenceRestartsAtItsSeedBeforePassingMaxOrMinValue()
		Dim generator As New IntegerSequenceGenerator(Integer.MaxValue - 1, 1)
		' MaxValue - 1 + 1 reaches MaxValue. The next step would pass it, so the sequence returns
		' its seed again instead.
		Assert.Equal(Integer.MaxValue, generator.Generate())
		Assert.Equal(Integer.MaxValue - 1, generator.Generate())
		Dim down As New IntegerSequenceGenerator(Integer.MinValue + 1, -1)
		' Counting down mirrors this: MinValue + 1 - 1 gives MinValue, then the sequence restarts
		' at the seed MinValue + 1.
		Assert.Equal(New Integer() {Integer.MinValue, Integer.MinValue + 1}, down.Generate(2))
	End Sub

	<Fact()> _
	Public Sub DatesFallAtMidnightWithinTheirRange()
		Dim generator As New DateTimeGenerator(#1/1/2020 10:30:00 AM#, #1/3/2020 8:00:00 AM#)
		' The times of day on both bounds are dropped, so the end day is reachable even though
		' 8:00 is earlier in the day than 10:30. Every result is midnight of a day from the first
		' to the third.
		Assert.Equal(New Date() {#1/1/2020#, #1/2/2020#, #1/3/2020#}, Draws(generator).Order())
		' Past dates are strictly before today and Future dates strictly after, so today itself
		' never comes back.
		Assert.All(Draws(New DateTimeGenerator(DateTimeGenerator.TemporalDirection.Past)), Sub(d) Assert.True(d < Date.Today))
		Assert.All(Draws(New DateTimeGenerator(DateTimeGenerator.TemporalDirection.Future)), Sub(d) Assert.True(d > Date.Today))
	End Sub

	<Fact()> _
	Public Sub GuidIsNewEachCall()
		Dim generator As New GuidGenerator()
		Assert.NotEqual(generator.Generate(), generator.Generate())
	End Sub

	<Fact()> _
	Public Sub NullableGivesNothingWithItsProbability()
		Dim values As New IntegerGenerator(1, 2)
		' The default probability yields both Nothing and values. A probability of 1 gives only
		' Nothing, and 0 never gives it.
		Assert.Equal(New Integer?() {Nothing, 1, 2}, Draws(New NullableGenerator(Of Integer)(values)).Order())
		Assert.Equal(New Integer?() {Nothing}, Draws(New NullableGenerator(Of Integer)(values, 1)))
		Assert.Equal(New Integer?() {1, 2}, Draws(New NullableGenerator(Of Integer)(values, 0)).Order())
	End Sub

	<Fact()> _
	Public Sub NullableRejectsNoGeneratorAndAProbabilityOutside0To1()
		Assert.Throws(Of ArgumentNullException)(Function() New NullableGenerator(Of Integer)(Nothing))
		Assert.Throws(Of ArgumentOutOfRangeException)(Function() New NullableGenerator(Of Integer)(New IntegerGenerator(), -0.1))
		Assert.Throws(Of ArgumentOutOfRangeException)(Function() New NullableGenerator(Of Integer)(New IntegerGenerator(), 1.1))
	End Sub

	<Fact()> _
	Public Sub FormatDrawsFreshArgumentsOnEachCall()
		Dim generator As New FormatGenerator("{0} {1} {2}", New Object() {New IntegerSequenceGenerator(), New IntegerSequenceGenerator(10, 10), "x"})
		' Each call draws new arguments from the generators, so 1 becomes 2 and 20 becomes 30. The
		' plain string "x" is passed through unchanged.
		Assert.Equal("1 20 x", generator.Generate())
		Assert.Equal("2 30 x", generator.Generate())
	End Sub

	<Fact()> _
	Public Sub FormatRejectsNoFormatNoArgsAndTooFewArgs()
		Assert.Throws(Of ArgumentNullException)(Function() New FormatGenerator(Nothing, New Object() {}))
		' An empty format is refused with the same exception type as a null one.
		Assert.Throws(Of ArgumentNullException)(Function() New FormatGenerator("", New Object() {}))
		Assert.Throws(Of ArgumentNullException)(Function() New FormatGenerator("{0}", Nothing))
		Dim tooFew As New FormatGenerator("{0} and {1}", New Object() {New IntegerSequenceGenerator()})
		' Too few arguments pass the constructor. The mismatch shows only when Generate formats
		' the string.
		Assert.Throws(Of FormatException)(Function() tooFew.Generate())
	End Sub

	<Fact()> _
	Public Sub FirstNamesComeFromTheFilesOfTheirGenders()
		Dim female As String() = NamesIn("dist_female_first.txt")
		Dim male As String() = NamesIn("dist_male_first.txt")
		Assert.Contains("Mary", female)
		Assert.Equal(female.Order(), Draws(New FirstNameGenerator(FirstNameGenerator.Genders.Female)).Order())
		Assert.Equal(male.Order(), Draws(New FirstNameGenerator(FirstNameGenerator.Genders.Male)).Order())
		' Each gender draws exactly the names in its own file, and the default draws from both
		' files together.
		Assert.Equal(female.Concat(male).Order(), Draws(New FirstNameGenerator()).Order())
	End Sub

	<Fact()> _
	Public Sub FirstNamesWithNeitherGenderThrow()
		' Zero sets neither gender flag. Construction succeeds, and only Generate throws.
		Dim generator As New FirstNameGenerator(CType(0, FirstNameGenerator.Genders))
		Assert.ThrowsAny(Of Exception)(Function() generator.Generate())
	End Sub

	<Fact()> _
	Public Sub LastNamesComeFromTheirFile()
		Assert.Equal(NamesIn("dist_all_last.txt").Order(), Draws(New LastNameGenerator()).Order())
		' The file was closed after reading: nothing still holds it open.
		IO.File.Open(IO.Path.Combine("SampleData", "dist_all_last.txt"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Dispose()
	End Sub

End Class
