Namespace AdminInfo.Counter

    ''' <summary>
    ''' Typed CollectionBase wrapper. Through MyBase.List, Nothing is rejected with
    ''' ArgumentNullException, and Item and Insert raise ArgumentOutOfRangeException outside the
    ''' valid range.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Enum"

        ''' <summary>
        ''' カウンタの種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' モノクロ合計
            ''' </summary>
            ''' <remarks></remarks>
            BwTotal
            ''' <summary>
            ''' フルカラー合計
            ''' </summary>
            ''' <remarks></remarks>
            FullColorTotal
            ''' <summary>
            ''' 2色合計
            ''' </summary>
            ''' <remarks></remarks>
            MonoColorTotal
            ''' <summary>
            ''' 単一色合計
            ''' </summary>
            ''' <remarks></remarks>
            BiColorTotal
            ''' <summary>
            ''' モノクロ大サイズ
            ''' </summary>
            ''' <remarks></remarks>
            BwLarge
            ''' <summary>
            ''' フルカラー大サイズ
            ''' </summary>
            ''' <remarks></remarks>
            FullColorLarge
            ''' <summary>
            ''' 2色大サイズ
            ''' </summary>
            ''' <remarks></remarks>
            MonoColorLarge
            ''' <summary>
            ''' 単一色大サイズ
            ''' </summary>
            ''' <remarks></remarks>
            BiColorLarge
        End Enum

#End Region

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>値</value>
        ''' <returns>値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(MyBase.List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal vValue As Parameter.CCopyCounterInfo)
                MyBase.List(index) = vValue
            End Set
        End Property

        ''' <summary>
        ''' 追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加したインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (MyBase.List.Add(value))
        End Function

        ''' <summary>
        '''  オブジェクトが最初に出現する位置のインデックスを返す
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素の挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトを削除する
        ''' </summary>
        ''' <param name="value">オブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定した値が存在するか確認する
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>True:存在する/False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyCounterInfoList
            Dim objCopy As New CCopyCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each element is copied through its own Copy, so the new list holds separate
                ' element objects.
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用のインスタンス</param>
        ''' <returns>比較結果 True：同値/False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order matters: the same counters in a different order compare as unequal.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function


        ''' <summary>
        ''' カウンタ情報取得
        ''' </summary>
        ''' <param name="_Type">タイプ</param>
        ''' <returns>カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

            ' Enum.ToString gives the member name, for example BwTotal gives "BwTotal". That name
            ' is what gets matched against each element's Type, so renaming an enum member changes
            ' which entry it finds.
            Dim sType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' The match is ordinal and case-sensitive, and the first matching element wins if
                ' Type occurs more than once.
                If Me.Item(i).Type.Equals(sType) = True Then
                    ' Count goes through Convert.ToInt64. A value it cannot convert raises that
                    ' method's exception instead of returning -1.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            ' -1 means no element has this Type. An empty list also returns -1.
            Return -1

        End Function

    End Class

End Namespace
