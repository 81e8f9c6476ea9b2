' Keeps an ordered list of user boxes as CBoxInfo entries on CollectionBase, with the same typed
' members, Copy and Equals as the other box lists. It adds lookups for finding boxes and for
' numbering new ones. The lookups by box ID, owner and track ID scan the list in order and return
' copies made by CBoxInfo.Copy, so changing a result never changes the stored boxes. GetEmptyBoxId
' combines the numeric value of every stored BoxID with a caller-supplied list of bulletin-board
' IDs to pick free IDs.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' ユーザーBoxの一覧情報です。
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.Box")> _
	Public Class CUserBoxList
		Inherits System.Collections.CollectionBase

#Region " コンストラクタ "
		''' <summary>
		''' コンストラクタです。
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region " パブリックプロパティ "

		''' <summary>
		''' インデックスを指定して操作します。
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CBoxInfo
			Get
				Return CType(Me.List(index), CBoxInfo)
			End Get
			Set(ByVal value As CBoxInfo)
				Me.List(index) = value
			End Set
		End Property

		''' <summary>
		''' アイテムを追加します。
		''' </summary>
		''' <param name="value">追加するアイテム</param>
		''' <returns>新しく追加された要素のインデックス</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CBoxInfo) As Integer
			Return Me.List.Add(value)
		End Function

		''' <summary>
		''' 指定された要素の検索を行い、インデックスを返します。
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CBoxInfo) As Integer
			Return Me.List.IndexOf(value)
		End Function

		''' <summary>
		''' 指定されたインデックスに要素を追加します。
		''' </summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
			Me.List.Insert(index, value)
		End Sub

		''' <summary>
		''' 指定された要素を削除します。
		''' </summary>
		''' <param name="value"></param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CBoxInfo)
			Me.List.Remove(value)
		End Sub

		''' <summary>
		''' 指定された要素を含んでいるかどうかを返します。
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Contains(ByVal value As CBoxInfo) As Boolean
			Return Me.List.Contains(value)
		End Function
#End Region

		''' <summary>
		''' コピーを行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CUserBoxList
			Dim objCopy As New CUserBoxList()

			For index As Integer = 0 To Count - 1
				objCopy.Add(Me(index).Copy())
			Next
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If

			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i As Integer = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next
			Return True
        End Function

        ''' <summary>
        ''' プロファイルをDBに書き出し時にプライマリキーを作成する為の方法
        ''' </summary>
        ''' <param name="MaxCount"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            'BOX ID しかほしくない
            Dim boxidList As New ArrayList
            For lp As Integer = 0 To Me.Count - 1
                ' Every BoxID must parse as a whole number; Convert.ToInt64 throws FormatException
                ' for text such as "" or "A1", which aborts the whole call. Values are boxed as
                ' Int64 so that Contains below compares like with like.
                boxidList.Add(Convert.ToInt64(Me.Item(lp).BoxID))
            Next

            Dim retBoxIDList As New ArrayList

            ' 先頭は１
            For lp As Int64 = 1 To 10000
                ' BulletinBoardBoxIDList must not be Nothing and must hold Int64 values. A boxed
                ' Integer 3 is not equal to the Int64 3 tested here, so it would not block that
                ' ID.
                If Not boxidList.Contains(lp) AndAlso Not BulletinBoardBoxIDList.Contains(lp) Then
                    retBoxIDList.Add(lp)
                    ' The limit is checked only after an ID is added, so a MaxCount of 0 or less
                    ' still returns one ID. Example: stored IDs 1, 2 and 4, bulletin ID 3 and
                    ' MaxCount 2 return 5 and 6. Fewer than MaxCount come back if the IDs from 1
                    ' to 10000 run out.
                    If retBoxIDList.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next

            Return retBoxIDList
        End Function

        ''' <summary>
        ''' BOX IDからBOx情報を検索します。
        ''' </summary>
        ''' <param name="boxID">BOX ID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" are all treated as no box and return Nothing without scanning.
            If boxID Is Nothing OrElse _
               "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each box As CBoxInfo In Me.List
                If boxID.Equals(box.BoxID) Then
                    ' Only the first match is returned, and as a copy.
                    Return box.Copy()
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' 指定した作成者のBOX情報のリストを返します。
        ''' </summary>
        ''' <param name="ownerUserName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            If ownerUserName Is Nothing OrElse _
               "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                ' An invalid owner returns Nothing, whereas a valid owner with no boxes returns an
                ' empty list, so callers must handle both.
                Return Nothing
            End If

            Dim myUserBoxList As New CUserBoxList()
            For Each box As CBoxInfo In Me.List
                If ownerUserName.Equals(box.CreateInf.UserName) Then
                    myUserBoxList.Add(box.Copy())
                End If
            Next

            Return myUserBoxList
        End Function

        ''' <summary>
        ''' 対象IDで指定したBOX情報のリストを返します。
        ''' </summary>
        ''' <param name="trackID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse _
               "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim myUserBoxList As New CUserBoxList()
            For Each box As CBoxInfo In Me.List
                ' The match is exact and case-sensitive; boxes whose TrackID is Nothing never
                ' match.
                If trackID.Equals(box.TrackID) Then
                    myUserBoxList.Add(box.Copy())
                End If
            Next

            Return myUserBoxList
        End Function
    End Class
End Namespace
