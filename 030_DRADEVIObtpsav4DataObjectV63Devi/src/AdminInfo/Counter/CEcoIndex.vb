' Stores three eco counters as strings for XML serialization, with copying and member-wise
' comparison.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute

Namespace AdminInfo.Counter
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter")> Public Class CEcoIndex
		''' <summary>
		''' The fields start at "0" rather than empty, so two new instances compare equal and an
		''' unset value reads as zero text. Values are compared as strings, so "0" and "00" differ.
		''' </summary>
		Private myColorPrintPage As String = "0"
		Public Property ColorPrintPage() As String
			Get
				Return myColorPrintPage
			End Get
			Set(ByVal Value As String)
				myColorPrintPage = Value
			End Set
		End Property
		Private myDuplexPrint As String = "0"
		Public Property DuplexPrint() As String
			Get
				Return myDuplexPrint
			End Get
			Set(ByVal Value As String)
				myDuplexPrint = Value
			End Set
		End Property
		Private myPageReduce As String = "0"
		Public Property PageReduce() As String
			Get
				Return myPageReduce
			End Get
			Set(ByVal Value As String)
				myPageReduce = Value
			End Set
		End Property

		Public Function Copy() As CEcoIndex
			Dim ret As New CEcoIndex
			With ret
				.ColorPrintPage = Me.ColorPrintPage
				.DuplexPrint = Me.DuplexPrint
				.PageReduce = Me.PageReduce
			End With
			Return ret
		End Function

		''' <summary>
		''' Returns False at the first differing member; a Nothing argument throws
		''' NullReferenceException.
		''' </summary>
		Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
			With objInfo
				If ColorPrintPage.Equals(.ColorPrintPage) = False Then Return False
				If DuplexPrint.Equals(.DuplexPrint) = False Then Return False
				If PageReduce.Equals(.PageReduce) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class
End Namespace
