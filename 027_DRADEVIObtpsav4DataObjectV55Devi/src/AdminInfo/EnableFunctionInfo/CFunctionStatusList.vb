' Typed wrapper over CollectionBase that stores CFunctionStatus items in insertion order and adds
' a deep copy and an element-wise comparison. Item casts entries read from the untyped inner list
' back to CFunctionStatus.
Namespace AdminInfo.EnableFunctionInfo
<System.Xml.Serialization.XmlType(TypeName:="FunctionStatusList")> _
Public Class CFunctionStatusList
    Inherits System.Collections.CollectionBase

#Region "Method"
    Public Sub New()
        MyBase.New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CFunctionStatus
        Get
            Return CType(List(index), CFunctionStatus)
        End Get

        Set(ByVal Value As CFunctionStatus)

            List(index) = Value

        End Set
    End Property

    Public Function Add(ByVal value As CFunctionStatus) As Integer

        Return (List.Add(value))

    End Function

    Public Function IndexOf(ByVal value As CFunctionStatus) As Integer

        ' IndexOf, Contains and Remove go through the inner list, which matches by reference
        ' because CFunctionStatus does not override Equals(Object); a copy with the same values is
        ' not found.
        Return (List.IndexOf(value))

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CFunctionStatus)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CFunctionStatus) As Boolean
        Return (List.Contains(value))
    End Function

    Public Function Copy() As CFunctionStatusList
        Dim objInfo As New CFunctionStatusList()
        For ii As Integer = 0 To (Me.Count - 1)
            ' Each element is copied with its own Copy, so the new list shares no items with this
            ' one; a Nothing element would throw here.
            objInfo.Add(Me.Item(ii).Copy)
        Next
        Return objInfo
    End Function

    Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
        If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then
            Return False
        End If

        For ii As Integer = 0 To (Me.Count - 1)
            ' The comparison is positional, so the same items in a different order give False.
            If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                Return False
            End If
        Next

        Return True
    End Function
#End Region

End Class
End Namespace
