' Typed collection of CPatternSetting entries built on CollectionBase and serialized under the XML
' type name "PatternList". The indexer, Add, IndexOf, Insert, Remove and Contains forward to the
' inner list. Copy and Equals step through it by index and use each entry's own Copy and Equals. A
' copied list is therefore a deep copy, and list equality means equal entries in the same order.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' PatternListを定義するクラスです
    ''' </summary>
    ''' <remarks>
    ''' PatternListを取り扱うクラス
    ''' Collectionから、継承する
    ''' </remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PatternList")> _
    Public Class CPatternList
        Inherits CollectionBase

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <value>CPatternSetting</value>
        ''' <returns>CPatternSetting</returns>
        Public Default Property Item(ByVal index As Integer) As CPatternSetting
            Get
                ' CollectionBase throws ArgumentNullException when Nothing is added, inserted or
                ' set, so elements read back here can have members called on them.
                Return CType(List.Item(index), CPatternSetting)
            End Get
            Set(ByVal value As CPatternSetting)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Addメソッド
        ''' </summary>
        ''' <param name="value">CPatternSetting</param>
        ''' <returns>インデックス</returns>
        Public Function Add(ByVal value As CPatternSetting) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOfメソッド
        ''' </summary>
        ''' <param name="value">CPatternSetting</param>
        ''' <returns>一致したインデックス</returns>
        Public Function IndexOf(ByVal value As CPatternSetting) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which the typed Equals overload on
            ' CPatternSetting does not replace, so these lookups do not compare Group1 through
            ' Group3.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insertメソッド
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">CPatternSetting</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPatternSetting)
            ' Insert accepts an index from 0 to Count, and the inner list throws
            ' ArgumentOutOfRangeException outside that range.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">CPatternSetting</param>
        Public Sub Remove(ByVal value As CPatternSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">CPatternSetting</param>
        ''' <returns>valueが見つかればTrue、見つからなければFalse</returns>
        Public Function Contains(ByVal value As CPatternSetting) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CPatternList
            Dim wObj As New CPatternList
            For wIdx As Integer = 0 To Me.Count - 1
                ' Entries are copied in source order, so each index in the copy matches the same
                ' position in the original.
                wObj.Add(Me(wIdx).Copy)
            Next
            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CPatternList) As Boolean
            If objInfo Is Nothing Then Return False

            ' Lists of different lengths are unequal without any entry being examined. Two empty
            ' lists pass this test and the loop, and return True.
            If objInfo.Count <> Me.Count Then Return False

            For wIdx As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(wIdx).Equals(Me.Item(wIdx)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
