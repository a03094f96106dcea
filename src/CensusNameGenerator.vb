Imports System.IO

''' <summary>
'''   Provides common implementation for generating census name
'''   strings read from sample data files.
''' </summary>
Public MustInherit Class CensusNameGenerator
	Inherits ChoiceGenerator(Of String)

#Region " Constructors "

	''' <summary>
	'''   Creates a new generator with the given list of names.
	''' </summary>
	''' <param name="names">
	'''   The list of names.
	''' </param>
	Protected Sub New(ByVal names As System.Collections.Generic.IList(Of String))
		MyBase.New(names)
	End Sub

#End Region

#Region " Implementation "

	''' <summary>
	'''   Creates a new list of names read from the specified census
	'''   names data file.
	''' </summary>
	''' <param name="sampleFile">
	'''   The relative path to the name data file.
	''' </param>
	''' <returns>
	'''   A new list of names read from the specified census data file.
	''' </returns>
	Protected Shared Function NameList( _
	  ByVal sampleFile As String _
	 ) As System.Collections.Generic.IList(Of String)
		Dim names As New System.Collections.Generic.List(Of String)
		Using reader As StreamReader = File.OpenText(sampleFile.Replace("\"c, Path.DirectorySeparatorChar))
			While (True)
				Dim line As String = reader.ReadLine
				If (line Is Nothing) Then
					Exit While
				End If
				' Each line must contain a space, and the name is the text before the first one. A
				' line with no space, including an empty line, makes Substring throw.
				Dim name As String = line.Substring(0, line.IndexOf(" "c))
				' Only the first letter stays upper case, so "SMITH 1.0" becomes "Smith". An empty
				' name, from a line that starts with a space, throws here.
				name = name.Substring(0, 1).ToUpper() & _
				 name.Substring(1).ToLower()
				names.Add(name)
			End While
		End Using
		Return names
	End Function

#End Region

End Class
