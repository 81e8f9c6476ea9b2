' Holds an ordered, typed list of ExternalCertificateInfo.CExternalCertificateInfo entries on top
' of CollectionBase and serializes it to XML under its own namespace. The typed members pass
' through to the inner List and cast on the way out. Copy builds a new list by calling each
' entry's Copy in order. Equals compares two lists position by position, so the same entries in a
' different order are not equal.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' The cast fails at run time if an object of another type was stored through the
                ' untyped IList view of the collection.
                Return CType(List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' CollectionBase rejects Nothing here with ArgumentNullException. It returns the
            ' zero-based slot used, which equals the Count before the call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns -1 when no entry matches under the entry's Object.Equals.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list, instead
            ' of ignoring it.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy this instance
        ''' </summary>
        ''' <returns>CExternalCertificateInfoList</returns>
        Public Function Copy() As CExternalCertificateInfoList
            Dim retObj As New CExternalCertificateInfoList()
            Dim cnt As Integer = 0
            ' For an empty list Count - 1 is -1, so the body never runs and an empty copy comes
            ' back.
            While (cnt <= Me.Count - 1)
                retObj.Add(Me.Item(cnt).Copy)
                cnt = cnt + 1
            End While
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CExternalCertificateInfoList
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            ' A Nothing argument is never equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' The other list's entry does the comparing, with this list's entry as the
                ' argument. With three entries, indexes 0, 1 and 2 are checked, and the first
                ' mismatch returns False.
                If Not objInfo(cnt).Equals(Me.Item(cnt)) Then Return False
                cnt = cnt + 1
            End While
            Return True
        End Function
    End Class

End Namespace
