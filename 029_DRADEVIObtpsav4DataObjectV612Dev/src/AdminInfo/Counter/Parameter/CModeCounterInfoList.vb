' Keeps an ordered, typed list of CModeCounterInfo entries on top of CollectionBase, with typed
' indexer, add, insert, remove and lookup wrappers that pass straight to the base List. Copy
' rebuilds the list entry by entry through each entry's own Copy, and Equals compares two lists
' position by position through each entry's Equals. XmlSerializer can read and write the class as
' a collection through its Add method and integer indexer.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' カラーモード別のスキャン枚数、Faxの印刷、Faxの受信用コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "インデクサ"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' The cast holds for entries placed through the typed methods; an index below 0 or
                ' at Count or above throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"

        ''' <summary>
        ''' データを追加する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            ' Returns the zero-based position of the appended entry; CollectionBase refuses a
            ' Nothing value with ArgumentNullException.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' データの位置を取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            ' Lookup relies on Object.Equals, which CModeCounterInfo does not override, so only
            ' the same instance matches; a different object with equal Type and Count gives -1,
            ' and Contains behaves the same way.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' データを挿入する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' データを削除する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            ' Removal also goes by reference, and CollectionBase throws ArgumentException if the
            ' entry is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' データを含むか確認する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CModeCounterInfoList
            Dim myObj As New CModeCounterInfoList
            Dim intIdx As Integer
            ' Copies are appended in index order, so positions are kept; an empty list gives an
            ' empty copy, and each entry must be non-Nothing for its Copy to run.
            For intIdx = 0 To Me.Count - 1
                myObj.Add(Me.Item(intIdx).Copy)
            Next intIdx
            Copy = myObj
            myObj = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' Nothing is never equal, and differing counts return early so the loop can index both
            ' lists within range.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
                ' Matching is positional: two lists with the same entries in another order are
                ' unequal. Equals runs on objInfo's entry with this list's entry as the argument.
                If objInfo.Item(intIdx).Equals(Me.Item(intIdx)) = False Then
                    Return False
                End If
            Next intIdx
            Return True
        End Function

#End Region

    End Class
End Namespace
