' Strongly typed list of external certificate set entries built on CollectionBase: the inner List
' does the storage and these wrappers restrict the element type. Copy and Equals walk the entries
' by index and delegate to each entry's own Copy and Equals, so both results depend on element
' order.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' 外部証明書セット情報リスト
    ''' </summary>
    <XmlType( _
          Namespace:="DataObjectV52.Device.AdminInfo" _
          )> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' CType turns the untyped stored element back into an entry; an index outside 0 to Count-1
        ''' raises ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(Me.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                Me.List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the position the underlying list gave the new entry, which equals the Count
        ''' before the call.
        ''' </summary>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' Returns -1 when the entry is not in the list.
        ''' </summary>
        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfoList
            Dim objCopy As CExternalCertificateInfoList = _
            New CExternalCertificateInfoList()

            Dim index As Integer
            ' Entries are copied in index order, so the new list keeps the same ordering; an empty
            ' list gives an empty copy.
            For index = 0 To Me.Count - 1
                objCopy.Add(Me.Item(index).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' A count mismatch returns False before any element is compared, and two empty lists
            ' compare equal; elements are then compared pairwise by position, so the same entries
            ' in a different order are unequal.
            If objInfo.Count() <> Me.Count() Then
                Return False
            End If
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count() - 1
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return False
                End If
            Next intIndex
            Return True
        End Function
    End Class
End Namespace
