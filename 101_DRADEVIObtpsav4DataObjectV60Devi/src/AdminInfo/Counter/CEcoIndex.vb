' Holds three eco index values as strings that start at "0" rather than empty. Copy clones them
' field by field, and Equals compares them ordinally, stopping at the first difference.
Namespace AdminInfo.Counter
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter")> _
	Public Class CEcoIndex
		''' <summary>
		''' Because of the "0" defaults, an object that was never filled, or whose XML lacked these
		''' elements, equals one that reported "0" for all three.
		''' </summary>
		Private myColorPrintPage As String = "0"
		Private myDuplexPrint As String = "0"
		Private myPageReduce As String = "0"

		Public Property ColorPrintPage() As String
			Get
				Return myColorPrintPage
			End Get
			Set(ByVal Value As String)
				myColorPrintPage = Value
			End Set
		End Property

		Public Property DuplexPrint() As String
			Get
				Return myDuplexPrint
			End Get
			Set(ByVal Value As String)
				myDuplexPrint = Value
			End Set
		End Property

		Public Property PageReduce() As String
			Get
				Return myPageReduce
			End Get
			Set(ByVal Value As String)
				myPageReduce = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CEcoIndex

			Dim objCopy As New CEcoIndex()

			With objCopy
				.ColorPrintPage = Me.ColorPrintPage
				.DuplexPrint = Me.DuplexPrint
				.PageReduce = Me.PageReduce
			End With

			Return objCopy

		End Function

		''' <summary>
		''' The comparison is on text only, so "0" and "00" are unequal even though both read as
		''' zero. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean

			With objInfo
				If Me.ColorPrintPage.Equals(.ColorPrintPage) Then
				Else
					Return False
				End If
				If Me.DuplexPrint.Equals(.DuplexPrint) Then
				Else
					Return False
				End If
				If Me.PageReduce.Equals(.PageReduce) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function

	End Class
End Namespace
