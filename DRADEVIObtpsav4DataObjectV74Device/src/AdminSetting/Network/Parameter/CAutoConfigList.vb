' Typed collection of CAutoConfig entries built on CollectionBase, whose inner List keeps items in
' insertion order. Add, Insert, IndexOf, Remove and Contains forward to that list. Copy and Equals
' walk it by position and delegate to CAutoConfig's own Copy and Equals.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfigList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                Return CType(List(index), CAutoConfig)
            End Get
            Set(ByVal value As CAutoConfig)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAutoConfig) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use the inner list's default equality. For CAutoConfig that
        ''' is reference identity, because its field-wise Equals is an overload and not an override
        ''' of Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAutoConfig)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy: each entry is copied, so editing the result's entries leaves this list's
        ''' entries untouched.
        ''' </summary>
        Public Function Copy() As CAutoConfigList
            Dim ListCopy As New CAutoConfigList
            For i As Integer = 0 To Me.Count - 1
                ListCopy.Add(Me.Item(i).Copy)
            Next
            Return ListCopy
        End Function

        ''' <summary>
        ''' Order matters, so the same entries in a different order compare unequal. Each pair is
        ''' compared with the argument's entry as the receiver, so that entry's strings must be
        ''' non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
