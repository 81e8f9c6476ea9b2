' Holds a Major and Minor integer pair, both 0 after construction. The pair can be copied into a
' new instance and compared field by field for equality.
Imports System
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
	Public Class CXmlVersion
		Private myMajor As Integer
		Private myMinor As Integer

		Public Property Major() As Integer
			Get
				Return Me.myMajor
			End Get
			Set(ByVal value As Integer)
				Me.myMajor = value
			End Set
		End Property

		Public Property Minor() As Integer
			Get
				Return Me.myMinor
			End Get
			Set(ByVal value As Integer)
				Me.myMinor = value
			End Set
		End Property

		Public Sub New()
			Me.myMajor = 0
			Me.myMinor = 0
		End Sub

		''' <summary>
		''' コピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CXmlVersion
			' Copy sets both fields on a fresh instance, so later changes to either object do not
			' affect the other.
			Dim objVersion As New CXmlVersion()

			With objVersion
				.Major = Me.Major
				.Minor = Me.Minor
			End With

			Return objVersion
		End Function

		''' <summary>
		''' 等価比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>比較結果(true:等価)</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
			' objInfo must not be Nothing. Both parts must match, so 1.2 against 1.3 passes the
			' Major check and returns False at the Minor check.
			With objInfo
				If Not Me.Major.Equals(.Major) Then
					Return False
				End If

				If Not Me.Minor.Equals(.Minor) Then
					Return False
				End If
			End With


			Return True
		End Function

	End Class
End Namespace
