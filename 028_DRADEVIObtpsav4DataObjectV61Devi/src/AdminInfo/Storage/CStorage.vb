Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	''' <summary>
	''' ストレージ
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo.Storage")> _
    Public Class CStorage

		''' <summary>
		''' RAMリスト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myRamList As CRamList

		''' <summary>
		''' RAMリスト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property RamList() As CRamList
			Set(ByVal Value As CRamList)
				myRamList = Value
			End Set
			Get
				Return myRamList
			End Get
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' RamList starts as an empty list, not Nothing, so Copy and Equals can call into it
			' directly.
			myRamList = New CRamList
		End Sub

		''' <summary>
		''' データコピーを行う
		''' </summary>
		''' <returns></returns>
		''' <remarks>ディープコピーを行う</remarks>
		Public Function Copy() As CStorage
			Dim objTargetStorage As CStorage = New CStorage
			With objTargetStorage
				' The list copies each item, so the new storage shares neither the list nor its
				' items with this one.
				.RamList = Me.RamList.Copy
			End With

			Copy = objTargetStorage
		End Function

		''' <summary>
		''' データが全てcompareDataと同じか比べる
		''' </summary>
		''' <param name="objInfo">比べる相手</param>
		''' <returns>true: 同じ false: 異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CStorage) As Boolean

			' If objInfo is Nothing, reading RamList throws NullReferenceException. If only its
			' RamList is Nothing, the list comparison returns False.
			With objInfo
				If Me.RamList.Equals(.RamList) = False Then Return False
			End With

			Return True

		End Function

	End Class

End Namespace
