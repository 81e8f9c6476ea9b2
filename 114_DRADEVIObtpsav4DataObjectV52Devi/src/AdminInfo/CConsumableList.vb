' Keeps an ordered list of Comsumable.CConsumable items on CollectionBase, serialized under the
' XML namespace DataObjectV52.Device.AdminInfo. The typed members pass straight to the base List,
' and Copy and Equals walk the items by index.
Namespace AdminInfo
    ''' <summary>消耗品情報</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

#Region "コンストラクタ"
        Public Sub New()

        End Sub
#End Region

#Region "プロパティー"
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' CType raises InvalidCastException if the stored entry is not a CConsumable.
                Return CType(MyBase.List.Item(index), Comsumable.CConsumable)
            End Get
            Set(ByVal value As Comsumable.CConsumable)
                MyBase.List.Item(index) = value
            End Set
        End Property

#End Region

#Region "Method"

        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer

            ' Returns the new item's index, which is the old Count; CollectionBase validation
            ' rejects Nothing with ArgumentNullException.
            Return MyBase.List.Add(value)

        End Function

        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer

            Return MyBase.List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)

            MyBase.List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As Comsumable.CConsumable)

            ' CollectionBase raises ArgumentException if the value is not in the list.
            MyBase.List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean

            Return MyBase.List.Contains(value)

        End Function

#End Region

#Region "ユーティリティー"

        '-------------------------------------------------------------------------------
        '機能　: コピー処理
        '引数　: なし
        '返り値: CConsumableList
        '-------------------------------------------------------------------------------
        Public Function Copy() As CConsumableList

            ' Each element is copied through its own Copy, in the same order; an empty list gives
            ' an empty copy.
            Dim retVal As New CConsumableList
            For ii As Integer = 0 To (Me.Count - 1)
                retVal.Add(Me(ii).Copy)
            Next

            Return retVal

        End Function

        '-------------------------------------------------------------------------------
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: cConsumableList
        '返り値: 等しい = True, 等しくない = False
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Nothing or a different Count means unequal before any element is compared. After
            ' that, order matters, so [A, B] and [B, A] differ unless A equals B.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii As Integer = 0 To (Me.Count - 1)
                ' objInfo's element is the receiver and is compared with this list's element at
                ' the same index; the first differing pair ends the loop.
                If objInfo(ii).Equals(Me(ii)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region


    End Class

End Namespace
