' Typed list of S/MIME settings built on CollectionBase, so XML serialization can treat the
' address parameters as a sequence of CSMimeSetting elements. Each member forwards to the inner
' IList and casts on read. Copy and Equals walk the list by index and use each element's own Copy
' and Equals. Order therefore matters: the same settings in a different order compare unequal.
Option Explicit On
Option Strict On
Option Compare Binary
Imports System.Collections
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SMime設定リスト(Xmlシリアライズ用)
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CSMimeSettingList
        Inherits System.Collections.CollectionBase

#Region "プロパティ"
        ''' <summary>
        ''' SMime設定情報リストの要素にアクセスします
        ''' </summary>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSMimeSetting
            Get
                ' The cast throws if the slot holds anything other than a CSMimeSetting.
                Return CType(Me.List(index), CSMimeSetting)
            End Get
            Set(ByVal Value As CSMimeSetting)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' SMime設定を最後に追加します
        ''' </summary>
        ''' <param name="value">追加する要素</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSMimeSetting) As Integer
            ' Returns the zero-based position of the new element, which equals the count before
            ' the add.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' リストに要素のインデックスを返します
        ''' </summary>
        ''' <param name="value">検索する要素</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSMimeSetting) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, and CSMimeSetting does not
            ' override it. These calls therefore match the very same instance only, so an element
            ' produced by Copy is not found even when all of its values are equal.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素をリストの指定されたインデックスの位置に挿入します
        ''' </summary>
        ''' <param name="index">挿入の基点となるインデックス番号</param>
        ''' <param name="value">挿入する要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSMimeSetting)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストから指定された要素を削除します
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSMimeSetting)
            ' Nothing happens when the instance is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された要素がリストにあるかどうか確認します
        ''' </summary>
        ''' <param name="value">チェックする要素</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSMimeSetting) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' リスト自身のディープコピーを作成します
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSMimeSettingList
            Dim smimeSettingList As CSMimeSettingList = New CSMimeSettingList
            For i As Integer = 0 To Me.Count - 1
                ' Each element is copied with its own Copy, so the new list holds new
                ' CSMimeSetting objects in the same order; a Nothing element would fail on this
                ' call.
                smimeSettingList.Add(Me.Item(i).Copy)
            Next
            Return smimeSettingList
        End Function

        ''' <summary>
        ''' リストが等しいか確認する
        ''' </summary>
        ''' <param name="objInfo">確認するリスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSMimeSettingList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            ' Lists with different counts are unequal before any element is read, and two empty
            ' lists compare equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Calls Equals on the argument's element, so that element's strings must not be
                ' Nothing; position i is only ever compared with position i.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class
End Namespace
