' Holds a major/minor version pair as two Integers; Copy duplicates both and Equals requires both
' to match.
Option Explicit On 
Option Strict On

Namespace Constraints
	''' <summary>
	''' XMLバージョン
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> _
	Public Class CXmlVersion
		''' <summary>major</summary>
		''' <value>■XMLバージョンのmajor<br/></value>
		''' <returns>XMLバージョンのmajor</returns>
		Public Property [Major]() As Integer
			Get
				Return myMajor
			End Get
			Set(ByVal Value As Integer)
				myMajor = Value
			End Set
		End Property
		''' <summary>
		''' Both parts default to 0, so an unset version reads as 0.0.
		''' </summary>
		Private myMajor As Integer = 0
		''' <summary>minor</summary>
		''' <value>■XMLバージョンのminor<br/></value>
		''' <returns>XMLバージョンのminor</returns>
		Public Property [Minor]() As Integer
			Get
				Return myMinor
			End Get
			Set(ByVal Value As Integer)
				myMinor = Value
			End Set
		End Property
		Private myMinor As Integer = 0

		''' <summary>
		''' CXmlVersion
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>オブジェクトコピー</summary>
		''' <returns>コピーしたオブジェクト</returns>
		Public Function Copy() As CXmlVersion
			Dim objSet As CXmlVersion
			objSet = New CXmlVersion With {
				.Major = Major,
				.Minor = Me.Minor
				}

			Return objSet
		End Function

		''' <summary>オブジェクト比較</summary>
		''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
			With objInfo
				' This is an exact match, not an ordering: comparing 1.2 with 1.3 only returns
				' False and does not tell which is newer. objInfo must not be Nothing.
				If Not Me.Major.Equals(.Major) Then Return False
				If Not Me.Minor.Equals(.Minor) Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
