Imports System.Collections.Generic

''' <summary>
'''   Randomly generates boolean values.
''' </summary>
Public Class BooleanGenerator
	Inherits ChoiceGenerator(Of Boolean)

#Region " Constructors "

	''' <summary>
	'''   Create a new generator.
	''' </summary>
	Public Sub New()
		' With exactly two entries, True and False are each picked about half the time.
		MyBase.New(BooleanList)
	End Sub

#End Region

#Region " Implementation "

	Private Shared Function BooleanList() As IList(Of Boolean)
		Dim list As New List(Of Boolean)
		With list
			.Add(True)
			.Add(False)
		End With
		Return list
	End Function

#End Region

End Class
