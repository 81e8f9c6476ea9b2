' Holds an ordered list of ExternalCertificateInfo.CExternalCertificateInfo items on top of
' CollectionBase, with a deep Copy and an order-sensitive Equals. The typed members only cast and
' forward to the inner list, so indexes and ordering follow the underlying ArrayList.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits CollectionBase

#Region " Method - Collection "
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' The cast is needed because CollectionBase stores items as Object; an item of
                ' another type added through the IList interface would make this cast throw.
                Return CType(MyBase.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Matching here and in Contains and Remove uses the items' Equals(Object), as the
            ' inner ArrayList does.
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' Only the first matching item is removed; if none matches, the list is left
            ' unchanged.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CExternalCertificateInfoList
            Dim objResult As New CExternalCertificateInfoList()
            For i As Integer = 0 To Count - 1
                ' Each item is copied through its own Copy, so changing an item in the result
                ' leaves this list untouched.
                objResult.Add(Me(i).Copy())
            Next
            Return objResult
        End Function
        ''' <summary>
        ''' Lists are equal only with the same count and equal items at each index, so the same
        ''' items in another order give False; a Nothing argument gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
