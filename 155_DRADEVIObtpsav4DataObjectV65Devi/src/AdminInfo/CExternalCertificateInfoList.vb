' Stores CExternalCertificateInfo objects in an ordered list addressed by index, built on
' CollectionBase so that storage and bounds checks come from the base List. The typed members
' narrow the element type for callers and for XmlSerializer, which writes and rebuilds the
' collection through the indexer and Add. Copy and Equals walk the items by index and hand off to
' each element's own Copy and Equals.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo")> _
  Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' For items added through this class, DirectCast always succeeds. An index outside
                ' 0 to Count - 1 raises ArgumentOutOfRangeException from the base list.
                Return DirectCast(List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns the new item's position. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list; it does
            ' not ignore it.
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CExternalCertificateInfoList
            Dim objInfo As New CExternalCertificateInfoList()
            Dim intLoopCount As Integer

            For intLoopCount = 0 To Me.Count - 1
                objInfo.Add(Me.Item(intLoopCount).Copy())
            Next

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            Dim intLoopCount As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intLoopCount = 0 To Me.Count - 1
                ' The comparison is by position, so the same items in a different order compare
                ' unequal.
                If objInfo.Item(intLoopCount).Equals(Me.Item(intLoopCount)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
End Namespace
