' Keeps an ordered, typed list of CUserInfo on top of CollectionBase, with wrappers that cast the
' untyped List to and from CUserInfo. Copy rebuilds the list from each item's Copy, and the
' ICopyPastable members expose that copy as Clone, together with a version key and the item count.
' The remaining members scan items in index order to find a user by AuthNo, count registered
' entries, combine the per-item edit and error flags, and check a card ID against the other live
' entries.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Text

Namespace UserAuth

#Region "CUserInfoCollection(DeviceInf.UserAuth)"

    ''' <summary>
    ''' ユーザ情報コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV50.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

#Region "インスタンス化"
        ''' <summary>オブジェクト構築<summary>
        ''' <remarks>メンバーの初期化を行ないます。</remarks>
        Sub New()
        End Sub
#End Region

#Region "インデクサー＆メソッド"

        ''' <summary>アイテム取得</summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' The cast throws if the underlying list holds an object that is not a CUserInfo.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>項目追加 Public Function Add(ByVal value As T) As Integer</summary>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>項目検索 Public Function IndexOf(ByVal value As T) As Integer</summary>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>項目挿入 Public Sub Insert(ByVal index As Integer, ByVal value As T)</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>項目削除 Public Sub Remove(ByVal value As T)</summary>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>項目存在確認 Public Function Contains(ByVal value As T) As Boolean</summary>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>インスタンスをコピーする</summary>
        ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
        Public Function Copy() As CUserInfoCollection
            Dim objInfoCollection As New CUserInfoCollection

            For i As Integer = 0 To Me.Count - 1
                ' Each item is copied through CUserInfo.Copy, so the new collection holds separate
                ' objects in the same order.
                objInfoCollection.Add(Me.Item(i).Copy())
            Next

            Copy = objInfoCollection
        End Function

        ''' <summary>同じ内容かを確認する</summary>
        ''' <remarks>機能的に同じ内容かを比較する</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Items are compared pairwise by index, so the same users in a different order compare
            ' as different; two empty collections compare as equal.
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

        ''' <summary>認証キーのAuthNoに一致するUserInfoを取得する</summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For i As Integer = 0 To Me.Count - 1
                    ' Items whose AuthNo is not numeric are skipped. The first match by index
                    ' wins, and Nothing is returned when no item matches.
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me.Item(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Counts only Registered items, not the wider set that IsEntry accepts, so pending
                ' additions, changes and deletions are left out.
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns False as soon as a non-deleted item other than the one at listIdx holds exactly
        ''' CardAuthID as its AuthData, and returns True when none does. Passing -1 for listIdx
        ''' checks every item.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For i As Integer = 0 To Me.Count - 1
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

#Region "Implements ICopyPastable Members"

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' The fixed tag that this collection reports through ICopyPastable.VersionKey.
            Return "DataObjectV50"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Clone is served by Copy, so it yields a new collection of copied items.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Only the type is recorded in the serialization info; no item data is written here.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' データ蓄積件数を返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region

    End Class
#End Region
End Namespace
