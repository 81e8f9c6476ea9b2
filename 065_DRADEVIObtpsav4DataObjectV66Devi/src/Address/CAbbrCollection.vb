' Holds the abbreviated-address entries (CAbbr) as a typed list over CollectionBase, with deep
' copy, position-by-position comparison and counts based on each entry's EditFlag. Every count and
' state query scans the list from index 0 on each call, so its cost grows with the number of
' entries. Through ICopyPastable it gives copy-and-paste a deep-copy Clone, a fixed version key
' and the entry count. Its GetObjectData records only the type and writes no entries into the
' serialization info.
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace Address
	<Serializable(), Xml.Serialization.XmlType(Namespace := "DataObjectV66.Device.Address")> _
	Public Class CAbbrCollection
		Inherits CollectionBase
		Implements ICopyPastable
#Region "定数定義"
		''' <summary>
		''' Upper limit on entries; nothing in this class checks it, so Add and Insert accept any
		''' number.
		''' </summary>
		Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "処理"
		Default Public Property Item(ByVal index As Integer) As CAbbr
			Get
				Return CType(Me.List(index), CAbbr)

			End Get

			Set(ByVal value As CAbbr)

				Me.List(index) = value

			End Set

		End Property

		Public Function Add(ByVal value As CAbbr) As Integer

			Return Me.List.Add(value)

		End Function

		Public Function IndexOf(ByVal value As CAbbr) As Integer

			Return Me.List.IndexOf(value)

		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)

			Me.List.Insert(index, value)

		End Sub

		Public Sub Remove(ByVal value As CAbbr)

			Me.List.Remove(value)

		End Sub

		Public Function Contains(ByVal value As CAbbr) As Boolean

			Return Me.List.Contains(value)

		End Function

		''' <summary>
		''' Each entry is copied through its own Copy, so editing the result leaves this
		''' collection's CAbbr objects untouched.
		''' </summary>
		Public Function Copy() As CAbbrCollection
			Dim result As New CAbbrCollection()
			For i As Integer = 0 To Me.Count - 1
				result.Add(Me.Item(i).Copy)
			Next
			Return result
		End Function

		''' <summary>
		''' Order matters: the same entries at different positions are not equal. A null argument
		''' gives False, and each pair is compared with the argument's element Equals.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If Not objInfo.Count = Me.Count Then
				Return False
			End If
			For i As Integer = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next
			Return True
		End Function

		'登録数を取得（編集区分=登録済となっているもの）
		Public Function GetEntryCount() As Integer
			Dim cntRegisterd As Integer = 0
			For i As Integer = 0 To Me.Count - 1
				' Only Registered counts; Modified, Appended or error entries are left out even
				' though they may hold data.
				If Me.Item(i).EditFlag = EEditFlag.Registered Then
					cntRegisterd += 1
				End If
			Next i
			Return cntRegisterd

		End Function

		'申請された送信方法と同じ方法の登録数を取得（編集区分=登録済となっているもの）
		Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
			' A null or empty mode returns 0 without a scan. Otherwise the match is an exact,
			' case-sensitive string comparison: entries (Registered, X), (Registered, Y) and
			' (Modified, X) with mode X give 1.
			If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
				Return 0
			End If
			Dim cntRegisterd As Integer = 0
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).EditFlag = EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
					cntRegisterd += 1
				End If
			Next i
			Return cntRegisterd

		End Function

		''' <summary>
		''' Error状態を問い合わせる
		''' </summary>
		''' <returns>Trueならエラー状態。Falseならエラーでない</returns>
		''' <remarks>編集区分で判定（エラーは -1始まり）
		''' </remarks>
		Public Function IsError() As Boolean
			Dim cntError As Boolean = False
			For i As Integer = 0 To Me.Count - 1
				' Stops at the first entry whose own IsError is True; an empty collection reports
				' no error.
				If Me.Item(i).IsError Then
					Return True
				End If
			Next i
			Return cntError
		End Function

		''' <summary>
		''' 変更の有無を問い合わせる
		''' </summary>
		''' <returns>True：変更あり、False：なし</returns>
		''' <remarks>編集区分で判定
		''' </remarks>
		Public Function IsEdited() As Boolean
			' Returns on the first edited entry; an empty collection counts as unedited.
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).IsEdited Then
					Return True
				End If
			Next i
			Return False
		End Function

		Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
			Get
				For i As Integer = 0 To Me.Count - 1
					' Linear search that returns the first entry with a matching AbbrNo, or
					' Nothing if none matches. The key must not be null, because its own Equals is
					' called.
					If key.Equals(Me.Item(i).AbbrNo) Then
						Return Me.Item(i)
					End If
				Next i
				Return Nothing
			End Get
		End Property
#End Region

#Region "ICopyPastable実装"
		Public Function VersionKey() As String Implements ICopyPastable.VersionKey
			Return "DataObjectV66"
		End Function

		Public Function Clone() As Object Implements ICopyPastable.Clone
			' Hands out a deep copy, so pasted data shares no CAbbr objects with this collection.
			Return Copy()
		End Function

		Public Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
			' Only the type is set; no entries are written into info.
			info.SetType(GetType(CAbbrCollection))
		End Sub

		Public Function DataCount() As Integer Implements ICopyPastable.DataCount
			Return Me.Count
		End Function

		''' <summary>
		''' S/Mimeが設定されているデータ数(未登録は含まない、エラー記録も含まない)
		''' </summary>
		''' <returns></returns>
		''' <remarks>Smime共通鍵をディスプレイに表示用の関数</remarks>
		Public Function GetSmimeDataCount() As Integer
			Dim nCount As Integer = 0
			For Each addr As CAbbr In Me.List
				' Unregistered entries and entries in an error state are skipped before any
				' certificate is checked.
				If addr.EditFlag = EEditFlag.NotRegistered OrElse addr.IsError() Then
					Continue For
				End If
				' CertificationData is checked first and SmimeSetting.CertData only as a fallback,
				' so an entry holding both counts once.
				If Not addr.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso addr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
					nCount = nCount + 1
				ElseIf Not addr.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing AndAlso addr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
					nCount = nCount + 1
				End If
			Next

			Return nCount
		End Function
#End Region
	End Class

End Namespace
