' Keeps an ordered, typed list of CTargetIp entries on top of CollectionBase, whose List property
' stores the items and enforces index ranges. Copy and Equals work element by element in index
' order, using CTargetIp.Copy and CTargetIp.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CTargetIpList
        Inherits System.Collections.CollectionBase

#Region "Constructors"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Default Public Property Item(ByVal index As Integer) As CTargetIp
            Get
                Return CType(List(index), CTargetIp)
            End Get
            Set(ByVal Value As CTargetIp)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetIp) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by Object.Equals, which the typed CTargetIp.Equals
        ''' overload does not replace. Only the same instance is found, not a copy with equal
        ''' values, and CollectionBase's Remove throws ArgumentException when the value is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTargetIp) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetIp)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetIp)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetIp) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CTargetIpList
            Dim objList As New CTargetIpList()
            For i As Integer = 0 To Count - 1
                objList.Add(Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Position matters: [A, B] against [B, A] returns False even though both lists hold the
        ''' same entries.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTargetIpList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
