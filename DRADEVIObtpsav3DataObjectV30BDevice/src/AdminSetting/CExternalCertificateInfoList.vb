' Keeps an ordered list of ExternalCertificateInfo.CExternalCertificateInfo objects on top of
' CollectionBase, which stores the items and checks indexes and values through its List property.
' The typed members only cast values in and out of that list. Copy builds a new list from each
' element's own Copy, and Equals compares two lists element by element in index order.
Imports System.Xml.Serialization

Namespace AdminSetting
    '---------------------------------------------------------------
    'クラス名:	CExternalCertificateInfoList
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' XmlSerializer takes the element type of a CollectionBase-derived list from this
                ' typed default indexer. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns the zero-based position of the new element, so the first Add on an empty
            ' list returns 0. CollectionBase rejects Nothing with ArgumentNullException, so Copy
            ' and Equals never meet a Nothing element.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' IndexOf, Contains and Remove go through the untyped list, which matches with
            ' Object.Equals rather than with any typed Equals overload.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return List.Contains(value)
        End Function

        'コピー
        Public Function Copy() As CExternalCertificateInfoList
            Dim rtn As New CExternalCertificateInfoList
            Dim FstCnt As Integer

            ' When Count is 0 the loop does not run, and an empty list is returned.
            For FstCnt = 0 To Me.Count - 1
                rtn.Add(Me.Item(FstCnt).Copy)
            Next

            Return rtn
        End Function

        '等しいか
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            Dim i As Integer

            ' A Nothing argument gives False instead of an exception.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Returning early on differing counts, for example 2 against 3, keeps the loop below
            ' from indexing past the end of objInfo.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                ' Order matters: the same certificates held in a different order compare unequal.
                ' The argument's element is the one whose Equals does the comparison.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
