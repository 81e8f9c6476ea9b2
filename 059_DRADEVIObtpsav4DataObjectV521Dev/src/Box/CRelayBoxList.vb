' A typed CollectionBase list of relay boxes that stores CBoxInfo elements. It behaves the same as
' the bulletin-board list: the accessors forward to the inner List, and Copy and Equals walk the
' elements in order through CBoxInfo's own methods. Copies therefore hold independent elements
' whose edit flags start as NotRegistered.
Namespace Box

    ''' <summary>
    ''' 中継ボックスのリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

#Region "プロパティ定義"

        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Index range is 0 to Count - 1. Anything else makes the inner list throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List(index) = value
            End Set
        End Property

#End Region

#Region "メンバー関数"

#Region "コレクションに値を追加"

        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' The returned value is the zero-based index of the new element.
            Return (List.Add(value))
        End Function
#End Region

#Region "コレクションに値を挿入"
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
#End Region

#Region "コレクション内の位置を取得"

        ''' <summary>
        ''' 指定されたオブジェクトの位置を返します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Lookups use Object.Equals, which CBoxInfo does not override, so a match means the
            ' same instance, not an equal copy.
            Return (List.IndexOf(value))
        End Function

#End Region

#Region "コレクションから指定されたオブジェクトを取り除きます"

        ''' <summary>
        ''' 指定されたオブジェクトが最初に現れる箇所をコレクションから取り除きます
        ''' 要素が見つからなかった場合は、例外は発生せず、メソッドは直ちに戻ります
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

#End Region

#Region "コレクションの中に、指定されたオブジェクトがあるか"

        ''' <summary>
        ''' 指定されたオブジェクトがコレクションの中にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "ボックス情報リストを複製するメソッド"

        ''' <summary>
        ''' Cloning each element means later edits to either list's boxes do not affect the other.
        ''' </summary>
        Public Function Copy() As CRelayBoxList
            Dim objInfo As New CRelayBoxList
            For i As Integer = 0 To Count - 1
                objInfo.Add(Item(i).Copy())
            Next
            Return objInfo
        End Function

#End Region

#Region "ボックス情報リストの一致比較関数"

        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            If objInfo Is Nothing Then Return False
            ' A count mismatch returns False immediately. After that, elements are compared
            ' position by position, so order matters.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next

            Return True

        End Function

#End Region

#End Region


    End Class

End Namespace
