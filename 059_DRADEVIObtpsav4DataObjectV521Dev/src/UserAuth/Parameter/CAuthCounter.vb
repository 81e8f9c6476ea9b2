' Holds one user's usage counters under an auth number and a user type, as five counter
' collections serialized to XML under the type name AuthCounter. The constructor and SetDefault
' both install fresh empty collections. Copy clones each collection through its own Copy, and
' Equals compares every field in turn. TotalCounter, the default indexer and BwCounter are marked
' XmlIgnore: each read computes them from the total collection, and they are never written to XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.Parameter

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：ユーザカウンタクラス
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="AuthCounter")> _
	Public Class CAuthCounter

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myAuthNo As String
		Private myUserType As String

		''' <summary>
		''' The total collection is the only source for TotalCounter, ColorCounter and BwCounter,
		''' which look up its "Total", "FullColor", "MonoColor", "BiColor" and "Bw" entries by name.
		''' </summary>
		Private myTotalCounterList As CTypeCounterCollection
		Private myCopyCounterList As CTypeCounterCollection
		Private myPrintCounterList As CTypeCounterCollection
		Private myScanFaxCounterList As CTypeCounterCollection
		Private myTotalSizeCounterList As CSizeCounterCollection


		''' <summary>
		''' ユーザーインデックス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthNo() As String
			Get
				Return myAuthNo
			End Get
			Set(ByVal Value As String)
				myAuthNo = Value
			End Set
		End Property

		''' <summary>
		''' ユーザータイプ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UserType() As String
			Get
				Return myUserType
			End Get
			Set(ByVal Value As String)
				myUserType = Value
			End Set
		End Property

		''' <summary>
		''' 合計カウンタ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TotalCounterList() As CTypeCounterCollection
			Get
				Return myTotalCounterList
			End Get
			Set(ByVal Value As CTypeCounterCollection)
				myTotalCounterList = Value
			End Set
		End Property

		''' <summary>
		''' コピーカウンタ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CopyCounterList() As CTypeCounterCollection
			Get
				Return myCopyCounterList
			End Get
			Set(ByVal Value As CTypeCounterCollection)
				myCopyCounterList = Value
			End Set
		End Property

		''' <summary>
		''' プリントカウンタ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrintCounterList() As CTypeCounterCollection
			Get
				Return myPrintCounterList
			End Get
			Set(ByVal Value As CTypeCounterCollection)
				myPrintCounterList = Value
			End Set
		End Property

		''' <summary>
		''' スキャンファックスカウンタ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ScanFaxCounterList() As CTypeCounterCollection
			Get
				Return myScanFaxCounterList
			End Get
			Set(ByVal Value As CTypeCounterCollection)
				myScanFaxCounterList = Value
			End Set
		End Property


		''' <summary>
		''' 合計サイズカウンタ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TotalSizeCounterList() As CSizeCounterCollection
			Get
				Return myTotalSizeCounterList
			End Get
			Set(ByVal Value As CSizeCounterCollection)
				myTotalSizeCounterList = Value
			End Set
		End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			myAuthNo = ""
			' A new object starts with user type "User", but SetDefault empties it, so a defaulted
			' object does not Equal a freshly built one.
			myUserType = "User"
			myTotalCounterList = New CTypeCounterCollection
			myCopyCounterList = New CTypeCounterCollection
			myPrintCounterList = New CTypeCounterCollection
			myScanFaxCounterList = New CTypeCounterCollection
			myTotalSizeCounterList = New CSizeCounterCollection
		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthCounter

			Dim objInfo As CAuthCounter
			objInfo = New CAuthCounter()
			With objInfo
				.AuthNo = AuthNo
				.UserType = UserType

				' Each collection is assigned the result of its own Copy method rather than this
				' object's reference, so how deep the clone goes depends on those collection
				' types.
				.TotalCounterList = TotalCounterList.Copy
				.CopyCounterList = CopyCounterList.Copy
				.PrintCounterList = PrintCounterList.Copy
				.ScanFaxCounterList = ScanFaxCounterList.Copy
				.TotalSizeCounterList = TotalSizeCounterList.Copy

			End With

			Return objInfo
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthCounter) As Boolean
			' Fields are checked in declaration order, and the first mismatch returns False.
			' String.Equals is ordinal and case-sensitive, so "User" and "user" differ. A Nothing
			' argument, or a Nothing field on this object, throws NullReferenceException, while a
			' Nothing string on the argument only yields False.
			With objInfo
				If Not Me.AuthNo.Equals(.AuthNo) Then
					Return False
				End If
				If Not Me.UserType.Equals(.UserType) Then
					Return False
				End If

				If Not Me.TotalCounterList.Equals(.TotalCounterList) Then
					Return False
				End If
				If Not Me.CopyCounterList.Equals(.CopyCounterList) Then
					Return False
				End If
				If Not Me.PrintCounterList.Equals(.PrintCounterList) Then
					Return False
				End If
				If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then
					Return False
				End If
				If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' デフォルト設定
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			' All five collections are replaced, so references taken earlier through the list
			' properties no longer belong to this object.
			myAuthNo = ""
			myUserType = ""

			myTotalCounterList = New CTypeCounterCollection
			myCopyCounterList = New CTypeCounterCollection
			myPrintCounterList = New CTypeCounterCollection
			myScanFaxCounterList = New CTypeCounterCollection
			myTotalSizeCounterList = New CSizeCounterCollection
		End Sub

		''' <summary>
		''' 合計カウンタ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public ReadOnly Property TotalCounter() As String
			Get
				' The entry is returned exactly as the collection stores it, with no numeric
				' conversion.
				Dim sTemp As String = myTotalCounterList.GetCounterValue("Total")
				Return sTemp
			End Get
		End Property

		' Implement the Indexer:
		<XmlIgnoreAttribute()> _
		Default Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
			Get
				' Only the exact, case-sensitive text "Black" takes this branch. Entries go
				' through CLng, and the Long result is converted back to String on return, so an
				' empty or non-numeric entry throws InvalidCastException. Example: FullColor 10,
				' MonoColor 3, BiColor 2 gives "10" for Black and "15" otherwise.
				If sColorManage.ColorManage.Equals("Black") Then
					Return CLng(myTotalCounterList.GetCounterValue("FullColor"))
				Else
					Return CLng(myTotalCounterList.GetCounterValue("FullColor")) + _
						   CLng(myTotalCounterList.GetCounterValue("MonoColor")) + _
						   CLng(myTotalCounterList.GetCounterValue("BiColor"))
				End If
			End Get
		End Property

		' 白黒出力数
		<XmlIgnoreAttribute()> _
		Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
			Get
				' Under "Black" the MonoColor and BiColor entries count as black-and-white instead
				' of colour. Example: Bw 20, MonoColor 3, BiColor 2 gives "25" for Black and "20"
				' otherwise, so ColorCounter plus BwCounter is 35 either way.
				If sColorManage.ColorManage.Equals("Black") Then
					Return CLng(myTotalCounterList.GetCounterValue("Bw")) + _
						   CLng(myTotalCounterList.GetCounterValue("MonoColor")) + _
						   CLng(myTotalCounterList.GetCounterValue("BiColor"))
				Else
					' This branch returns the stored string unchanged, so unlike the Black branch
					' it does not throw on a non-numeric entry.
					Return myTotalCounterList.GetCounterValue("Bw")
				End If
			End Get
		End Property


	End Class

End Namespace
