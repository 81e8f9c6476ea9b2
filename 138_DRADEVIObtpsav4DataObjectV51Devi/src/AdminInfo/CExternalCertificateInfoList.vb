' Strongly typed list of external-certificate records built on CollectionBase, whose typed members
' forward to the inner IList and cast on read. Copy builds an element-by-element copy in the same
' order. Equals checks the counts and then compares the two lists position by position.
Namespace AdminInfo
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(Me.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException, so every stored element is
        ''' non-Nothing and Copy and Equals can call members on each one. The method returns the
        ''' index at which the value was stored.
        ''' </summary>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Add = Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return Me.List.Contains(value)
        End Function


        Public Function Copy() As CExternalCertificateInfoList
            Dim objNewList As CExternalCertificateInfoList
            objNewList = New CExternalCertificateInfoList
            'Add Each Element
            Dim i As Integer
            For i = 0 To Count - 1
                objNewList.Add(Me(i).Copy)
            Next
            Return objNewList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Order matters: lists holding the same two certificates as [A, B] and [B, A] compare
            ' unequal, because element i is only matched with element i.
            If Not objInfo.Count.Equals(Me.Count) Then Return False
            'Compare Each Element
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function


    End Class

End Namespace
