' Typed collection of external-certificate entries built on CollectionBase, which supplies Count,
' RemoveAt, Clear and the underlying IList that every typed member here forwards to. Copy and
' Equals work entry by entry in index order, relying on each entry's own Copy and Equals.
Option Explicit On

Imports System.Xml.Serialization
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.ExternalCertificateInfo

Namespace AdminInfo

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' The index must lie between 0 and Count-1, or the underlying list throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Int32) As CExternalCertificateInfo
            Get
                Return CType(List.Item(index), CExternalCertificateInfo)
            End Get
            Set(ByVal Value As CExternalCertificateInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
            ' Returns the position of the appended entry, which equals Count-1 after the call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CExternalCertificateInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Produces a list of the same length and order filled with each entry's Copy; a Nothing
        ''' entry would throw here.
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfoList

            Dim info As New CExternalCertificateInfoList

            Dim cnt As Integer
            For cnt = 0 To Me.Count - 1
                info.Add(Me.Item(cnt).Copy)
            Next cnt

            Return info

        End Function

        ''' <summary>
        ''' Order matters: the same entries in different positions are unequal. Two empty lists are
        ''' equal, a Nothing argument gives False, and differing counts return False before any
        ''' entry is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim cnt As Integer
                For cnt = 0 To Me.Count - 1
                    If objInfo.Item(cnt).Equals(Me.Item(cnt)) = False Then
                        Return False
                    End If
                Next cnt
            End If

            Return True

        End Function

    End Class

End Namespace
