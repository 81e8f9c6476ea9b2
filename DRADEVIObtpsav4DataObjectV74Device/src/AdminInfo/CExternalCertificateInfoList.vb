' Strongly typed list of external certificate entries built on CollectionBase, which keeps the
' items in its inner List. Every accessor here casts from that list or forwards to it. Copy and
' Equals walk the entries by index and delegate to each entry's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.ExternalCertificateInfo

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal Index As Integer) As CExternalCertificateInfo
            Get
                Return CType(Me.List(Index), CExternalCertificateInfo)
            End Get
            Set(ByVal Value As CExternalCertificateInfo)
                Me.List(Index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new item's zero-based position. CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal Value As CExternalCertificateInfo) As Integer
            Return Me.List.Add(Value)
        End Function

        Public Function IndexOf(ByVal Value As CExternalCertificateInfo) As Integer
            Return Me.List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal Value As CExternalCertificateInfo)
            Me.List.Insert(Index, Value)
        End Sub

        ''' <summary>
        ''' Finds the item through Object.Equals(Object). CollectionBase throws ArgumentException
        ''' when no item matches.
        ''' </summary>
        Public Sub Remove(ByVal Value As CExternalCertificateInfo)
            Me.List.Remove(Value)
        End Sub

        Public Function Contains(ByVal Value As CExternalCertificateInfo) As Boolean
            Return Me.List.Contains(Value)
        End Function

        Public Function Copy() As CExternalCertificateInfoList
            Dim _obj As New CExternalCertificateInfoList
            For i As Integer = 0 To Me.Count - 1
                _obj.Add(Me(i).Copy)
            Next

            Return _obj
        End Function

        ''' <summary>
        ''' Order matters: the lists [A, B] and [B, A] both have Count 2 but fail at index 0. Two
        ''' empty lists return True because the loop never runs.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            If objInfo Is Nothing Then Return False

            With objInfo

                If .Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With

            Return True

        End Function

    End Class
End Namespace
