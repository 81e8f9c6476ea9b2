' Keeps an ordered list of group entries on CollectionBase with typed accessors, position-wise
' Copy and Equals, and a lookup by group number. The lookup returns the stored entry itself, not a
' copy, so changes made through it show in the list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReferLicenceGroupList
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CReferLicenceGroup
            Get
                Return CType(Me.List(index), CReferLicenceGroup)
            End Get
            Set(ByVal Value As CReferLicenceGroup)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CReferLicenceGroup) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CReferLicenceGroup) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CReferLicenceGroup)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CReferLicenceGroup)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CReferLicenceGroup) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CReferLicenceGroupList
            Dim objReferLicenceGroupList As New CReferLicenceGroupList
            For i As Integer = 0 To Count - 1
                objReferLicenceGroupList.Add(Item(i).Copy)
            Next
            Return objReferLicenceGroupList
        End Function

        ''' <summary>
        ''' Entries are matched by position, not by group number, so the same groups in another
        ''' order compare unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceGroupList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Scans from the start and returns the first entry whose ReferGroupNo equals _Index. With
        ''' duplicate group numbers, later duplicates are never returned. It returns Nothing when
        ''' nothing matches or the list is empty, so callers must check the result before use.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CReferLicenceGroup
            For deviceindex As Integer = 0 To Count - 1
                If Item(deviceindex).ReferGroupNo = _Index Then
                    Return Item(deviceindex)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
