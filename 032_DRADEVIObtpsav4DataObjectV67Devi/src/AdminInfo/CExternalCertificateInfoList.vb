' Holds an ordered, typed list of CExternalCertificateInfo objects for XML serialization, built on
' CollectionBase so storage, Count and bounds checks come from the base class. Each typed member
' forwards to the base List, which casts back on read. Copy and Equals walk the list by index and
' rely on the element type's own Copy and Equals, so their depth and rules come from that type.
Imports System.Xml.Serialization

Namespace AdminInfo

    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' Reads cast the stored object back to CExternalCertificateInfo; an index outside 0 to
        ''' Count-1 makes the base list throw ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        ''' <summary>
        ''' Returns the new item's zero-based position; CollectionBase's default validation rejects
        ''' Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (Me.List.Add(value))
        End Function
#End Region

#Region "IndexOf"
        ''' <summary>
        ''' Returns -1 when value is not in the list.
        ''' </summary>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
#End Region

#Region "Insert"
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' Removes only the first matching entry; CollectionBase throws ArgumentException when
        ''' value is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Contains"
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Builds a new list by calling Copy on each entry in index order, so the result keeps the
        ''' source's order.
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfoList
            Dim objResult As New CExternalCertificateInfoList

            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me.Item(i).Copy())
            Next

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' This is an ordered comparison, so lists holding the same items in a different order are
        ''' unequal. A Nothing argument or a different Count returns False before any element is
        ''' compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            If (objInfo Is Nothing) Then Return (False)
            If (objInfo.Count <> Me.Count) Then Return (False)

            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    ' Calls the other list's element's Equals with this list's element at the same
                    ' index as the argument.
                    If (Not .Item(i).Equals(Me.Item(i))) Then Return (False)
                Next
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
