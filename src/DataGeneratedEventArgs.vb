''' <summary>
'''   Provides data for a data generated event.
''' </summary>
''' <typeparam name="T">
'''   The type of generated data.
''' </typeparam>
Public Class DataGeneratedEventArgs(Of T)
	Inherits System.ComponentModel.CancelEventArgs

#Region " Constructors "

	''' <summary>
	'''   Creates a new instance of the class.
	''' </summary>
	Public Sub New()
		' Adds no members of its own. It carries only the inherited Cancel flag, which starts
		' as False.
		MyBase.New()
	End Sub

#End Region

End Class
