' Keeps an ordered list of CBoxInfo on top of CollectionBase. Its typed indexer and methods
' forward to the base list, which is the shape XmlSerializer needs to read and write it as a
' collection. Copy and Equals work element by element through CBoxInfo's own Copy and Equals.
Namespace Box
    ''' <summary>
    ''' 公共ボックスコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        Public Sub New()
            '処理なし
        End Sub


#Region "プロパティ"

        ''' <summary>
        ''' Casts the stored object back to CBoxInfo. An index outside 0 to Count - 1 makes the base
        ''' list throw.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "インスタンスメソッド"
        ''' <summary>
        ''' CollectionBase rejects Nothing, so adding Nothing throws. Otherwise the return value is
        ''' the new element's index.
        ''' </summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' Lookups run through the base list, which uses Object.Equals. CBoxInfo only overloads
        ''' Equals for its own type and does not override it, so IndexOf, Contains and Remove match
        ''' by reference, not by content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBulletinBoardBoxList
            Dim objCopy As New CBulletinBoardBoxList

            For iIndex As Integer = 0 To Me.Count - 1
                ' Each element goes through CBoxInfo.Copy, so the new list does not hold the same
                ' CBoxInfo references as this one.
                objCopy.Add(Me.Item(iIndex).Copy)
            Next
            Return objCopy
        End Function


        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            If (objInfo Is Nothing) Then Return False
            If (objInfo.Count <> Me.Count) Then Return False

            ' Elements are compared position by position. The same boxes in a different order are
            ' not equal, and two empty lists are equal.
            For iIndex As Integer = 0 To Me.Count - 1
                If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then Return False
            Next

            Return True
        End Function

#End Region

    End Class
End Namespace
