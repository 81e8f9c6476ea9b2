' Keeps an ordered list of CUserReferLicenceGroup entries on top of CollectionBase and wraps its
' inner List in typed members so callers never cast. SetDefault fills the list with MAX_COUNT
' defaulted groups. Copy clones it entry by entry through each group's own Copy. Equals compares
' entries position by position, so two lists holding the same groups in a different order are not
' equal. GetItemByIndex finds a group by its ReferGroupNo rather than by its position.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace UserAuth.Parameter
    ''' <summary>機能許諾グループコレクション</summary>
    <XmlType(TypeName:="ReferGroupList")> _
    Public Class CUserReferGroupCollection
        Inherits CollectionBase

#Region " Fields"
        ''' <summary>Readableな機能許諾のリストに、追加可能なデータは最大20</summary>
        Public Const MAX_COUNT As Integer = 20
#End Region

#Region " Constructor / Destructor"
        ''' <summary>Constructor</summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Methods"

        ''' <summary>indexにより値を設定する</summary>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As UserAuth.Parameter.CUserReferLicenceGroup
            Get
                ' CType is needed because Option Strict is on and List holds Object. An index
                ' outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), UserAuth.Parameter.CUserReferLicenceGroup)
            End Get
            Set(ByVal Value As UserAuth.Parameter.CUserReferLicenceGroup)
                List(index) = Value
            End Set
        End Property

        ''' <summary>機能許諾に機能許諾グループを追加する</summary>
        ''' <param name="value">機能許諾グループ</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup) As Integer
            ' Returns the position where the group landed, for example 0 for the first Add.
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>機能許諾を検索する</summary>
        ''' <param name="value">機能許諾情報 CUserReferLicence</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup) As Integer
            ' Searches with the list's object equality and returns -1 when the group is absent.
            Return List.IndexOf(value)
        End Function

        ''' <summary>機能許諾を挿入する</summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">追加するグループ情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, _
                ByVal value As UserAuth.Parameter.CUserReferLicenceGroup)
            ' CollectionBase also rejects Nothing here, and an index past Count throws.
            List.Insert(index, value)
        End Sub

        ''' <summary>機能許諾を削除する</summary>
        ''' <param name="value">機能許諾情報 CUserRefer</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>機能許諾を包含するかを取得する</summary>
        ''' <param name="value">機能許諾情報 CUserRefer</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup) As Boolean
            ' Uses the same object equality as IndexOf, not the typed Equals overload of this
            ' class.
            Return List.Contains(value)
        End Function

        ''' <summary>自分自身をコピーを行い、自分自身を返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferGroupCollection
            Dim objUserReferGroupList As New CUserReferGroupCollection
            Dim loopCount As Integer
            For loopCount = 0 To Me.Count - 1
                ' Each entry's Copy is added, so the clone shares no group objects with this list.
                ' An empty list gives an empty clone.
                objUserReferGroupList.Add(Me.Item(loopCount).Copy)
            Next

            Return objUserReferGroupList
        End Function

        ''' <summary>同等オブジェクトか判定する</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For loopIndex As Integer = 0 To Me.Count - 1
                ' Entry i is compared only with entry i, using the group's own Equals. The count
                ' check above guarantees both indexes exist.
                If objInfo.Item(loopIndex).Equals(Me.Item(loopIndex)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>20件の初期値を設定する</summary>
        Public Sub SetDefault()
            ' Appends to whatever is already present: on an empty list the count becomes 20, and
            ' on a list already holding 20 it becomes 40.
            For loopIndex As Integer = 1 To MAX_COUNT
                Dim objUserReferGroup As New UserAuth.Parameter.CUserReferLicenceGroup
                objUserReferGroup.SetDefault()
                Me.Add(objUserReferGroup)
            Next
        End Sub


        ''' <summary>Indexを取得する</summary>
        Public Function GetItemByIndex(ByVal _Index As String) As UserAuth.Parameter.CUserReferLicenceGroup
            For i As Integer = 0 To Me.Count - 1
                ' Returns the first match in list order, or Nothing when no group has that number.
                If (Me.Item(i).ReferGroupNo = _Index) Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
