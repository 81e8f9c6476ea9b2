' A typed list of CBoxInfo built on CollectionBase, whose wrappers forward to the inner list. Copy
' makes an independent list by copying each element through CBoxInfo.Copy, and Equals compares the
' counts and then the elements pairwise in index order.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV67.Device.Box")>
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property [Item](ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        'メソッド---------------------------------------------------------------------------------------

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデクスの検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IndexOf, Contains and Remove use the inner list's object equality, not the typed
            ' CBoxInfo Equals overload.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBulletinBoardBoxList
            Dim returnValue As New CBulletinBoardBoxList
            For index As Integer = 0 To Me.Count - 1
                ' Every element is copied, so editing a box in the copy leaves the original
                ' unchanged. A Nothing element would make .Copy() throw.
                returnValue.Add(Me(index).Copy())
            Next index
            Return returnValue
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean

            Dim objfield As CBulletinBoardBoxList

            If objInfo Is Nothing Then
                Return False
            End If

            objfield = objInfo

            ' Lists of different length return False before any element is compared.
            If objfield.Count <> Me.Count Then
                Return False
            End If

            For index As Integer = 0 To Me.Count - 1
                ' Order matters: the same boxes in another order compare unequal, for example
                ' [A,B] against [B,A] fails at index 0. The argument's element is the receiver of
                ' CBoxInfo.Equals, so it must be non-Nothing.
                If objfield(index).Equals(Me(index)) = False Then
                    Return False
                End If
            Next index

            Return True

        End Function

    End Class
End Namespace
