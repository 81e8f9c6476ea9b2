' Typed CollectionBase list of CCommunity entries. Its members forward to the inner List. Copy and
' Equals walk that list by position using CCommunity's Copy and Equals, and GetItemByAccessRight
' scans it for the first entry with a given access right.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CCommunityList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                Return CType(List(index), CCommunity)
            End Get
            Set(ByVal value As CCommunity)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CCommunity) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go by object identity. CCommunity's Equals is an overload,
        ''' not the Object.Equals that the inner list calls.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommunity) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCommunity)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCommunity)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCommunity) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is copied, so the new list shares no entry objects with this one.
        ''' </summary>
        Public Function Copy() As CCommunityList
            Dim ListCopy As New CCommunityList
            For i As Integer = 0 To Me.Count - 1
                ListCopy.Add(Me.Item(i).Copy)
            Next
            Return ListCopy
        End Function

        ''' <summary>
        ''' Comparison is position-sensitive, so the same entries in another order compare unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommunityList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the stored instance of the first match in list order, so later entries with the
        ''' same access right are never returned. Returns Nothing when no entry matches or the list
        ''' is empty. The = operator treats Nothing and "" as equal, so an empty search also finds
        ''' entries whose AccessRight is Nothing.
        ''' </summary>
        Public Function GetItemByAccessRight(ByVal _AccessRight As String) As CCommunity
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessRight = _AccessRight Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
