' A typed wrapper over CollectionBase for certificate-info elements: each member casts to or from
' the element type and forwards to the inner List. Copy builds a new list by appending each
' element's own Copy in index order. Equals compares two lists position by position, so equal
' contents in a different order count as unequal.
Namespace AdminInfo

    ''' <summary>
    ''' 外部証明書情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Indexes outside 0 to Count - 1 raise ArgumentOutOfRangeException from the underlying
        ''' list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(List(index), Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the zero-based position at which the value was appended.
        ''' </summary>
        Public Function Add(ByVal value As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Add = List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains match elements through the element type's Equals(Object),
        ''' not through a typed comparison.
        ''' </summary>
        Public Function IndexOf(ByVal value As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CExternalCertificateInfoList
            Dim sList As New Device.AdminInfo.CExternalCertificateInfoList
            ' An empty list yields an empty new list. A Nothing element would raise
            ' NullReferenceException when its Copy is called.
            For i As Integer = 0 To Me.Count - 1
                sList.Add(Me.Item(i).Copy)
            Next
            Return sList

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Different counts decide the result at once. For example, three elements against two
            ' returns False without comparing any element.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
