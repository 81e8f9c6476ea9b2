' Keeps an ordered list of external certificate records on top of CollectionBase, with typed
' wrappers that cast to and from CExternalCertificateInfo so callers need no casts of their own.
' Copy builds a new list from each element's own Copy in the same order. Equals matches two lists
' element by element at equal positions.
Imports System.Xml.Serialization

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> Public Class CExternalCertificateInfoList
        Inherits CollectionBase

#Region " Collection "

        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' CType throws InvalidCastException if the stored element is not a
                ' CExternalCertificateInfo, for instance one added through the untyped IList
                ' interface.
                Return CType(List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer

            Const METHOD_NAME As String = "Add()"

            ' Returns the index of the new element; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return Me.List.Add(value)

        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer

            Const METHOD_NAME As String = "IndexOf()"

            Return Me.List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)

            Const METHOD_NAME As String = "Insert()"

            Me.List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)

            Const METHOD_NAME As String = "Remove()"

            ' CollectionBase finds the element through Equals(Object) and throws ArgumentException
            ' if it is not in the list; only the first match is removed.
            Me.List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean

            Const METHOD_NAME As String = "Contains()"

            Return Me.List.Contains(value)

        End Function

#End Region

#Region " Copy "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CExternalCertificateInfoList

            Const METHOD_NAME As String = "Copy()"

            Dim objInfoList As New CExternalCertificateInfoList
            Dim index As Integer

            For index = 0 To Me.Count - 1
                ' Elements are copied in index order, so positions in the copy match the original;
                ' an empty list gives an empty copy.
                objInfoList.Add(Me.Item(index).Copy)
            Next

            Return objInfoList

        End Function

#End Region

#Region " Equals "

        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            Const METHOD_NAME As String = "Equals"

            Dim index As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For index = 0 To Me.Count - 1
                ' Order matters: a list holding A then B does not equal one holding B then A. The
                ' other list's element calls Equals with this list's element as its argument.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
            Next

            Return True

        End Function

#End Region

    End Class

End Namespace
