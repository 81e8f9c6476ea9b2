' Holds an ordered list of CControllerInfo entries backed by CollectionBase's inner list, with
' typed accessors that cast on the way out. Copy fills a new collection with element copies in the
' same order. Equals treats two lists as equal when their lengths match and their elements match
' position by position.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' コントローラ情報一覧
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits CollectionBase

        ''' <summary>
        ''' コントローラ情報を取得します.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                Return CType(Me.List(index), CControllerInfo)
            End Get
            Set(ByVal Value As CControllerInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コントローラ情報を追加します.
        ''' </summary>
        Public Function Add(ByVal value As CControllerInfo) As Integer
            ' Appends the item and returns its index, which equals Count before the call. Nothing
            ' is refused with ArgumentNullException.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' indexof
        ''' </summary>
        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            ' Matching is by reference through Object.Equals, so a separate CControllerInfo with
            ' the same type, name and version is not found.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CControllerInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在の有無
        ''' </summary>
        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CControllerDetailCollection

            Dim objInfo As New CControllerDetailCollection
            Dim ix As Integer
            For ix = 0 To Me.Count - 1
                ' Because each element is copied, editing a controller's Version in the new
                ' collection leaves the original entry unchanged. Adding Me(ix) itself would make
                ' both collections share the same objects.
                objInfo.Add(Me(ix).Copy())
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean
            ' Nothing gives False instead of an exception, and two empty collections compare equal
            ' because the loop body never runs.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim ix As Integer
            For ix = 0 To Me.Count - 1
                If Not objInfo.Item(ix).Equals(Me.Item(ix)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
