' Wraps CollectionBase as a list that accepts only CExternalCertificateInfo items, and each
' wrapper forwards straight to the inner List. Copy rebuilds the list element by element through
' each item's Copy and keeps the order. Equals checks for Nothing, then the count, then each pair
' of items at the same index. The same items in a different order therefore compare as unequal.
Namespace AdminInfo

    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList

        Inherits System.Collections.CollectionBase

#Region "コンストラクタ"
#End Region

#Region "メンバ処理"
        ''' <summary>
        ''' The getter casts the stored object back to the element type. An index outside 0 to
        ''' Count-1 raises ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position the item was stored at. After adding to a list of 2, this is 2.
        ''' </summary>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns -1 when no stored item matches the value.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスの値をコピーする</remarks>
        Public Function Copy() As CExternalCertificateInfoList

            Dim objCopy As New CExternalCertificateInfoList

            'リストの中身を全てコピーする
            For i As Integer = 0 To Me.Count - 1
                ' Each element must be non-null, because Copy is called on it. The copy keeps the
                ' source order.
                objCopy.Add(Me.Item(i).Copy())
            Next

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2013/06/17</para>
        ''' <para>更新情報：2013/06/17</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            ' A Nothing argument counts as unequal instead of raising an error.
            If objInfo Is Nothing = True Then Return False

            ' Comparing a list of 2 with a list of 3 returns False before any element is looked
            ' at.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Elements are paired by index, so [A, B] against [B, A] returns False even when
                ' the items are the same.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True

        End Function
#End Region

    End Class

End Namespace
