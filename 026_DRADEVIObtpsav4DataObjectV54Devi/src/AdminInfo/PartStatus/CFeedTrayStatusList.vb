' A typed list of CFeedTrayStatus built on CollectionBase: the inherited List stores items as
' Object and the indexer casts them back. Copy and Equals walk it by index and defer to each
' element's own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

<XmlType(Namespace := "DataObjectV54.Device.AdminInfo.PartStatus")> _
Public Class CFeedTrayStatusList
    Inherits System.Collections.CollectionBase

#Region "Method"
    Public Sub New()
        MyBase.New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
        Get
            Return CType(List(index), CFeedTrayStatus)
        End Get

        Set(ByVal Value As CFeedTrayStatus)

            List(index) = Value

        End Set
    End Property

    ''' <summary>
    ''' Returns the index the item was stored at: 0 for the first Add on an empty list, then 1, and
    ''' so on.
    ''' </summary>
    Public Function Add(ByVal value As CFeedTrayStatus) As Integer

        Return (List.Add(value))

    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove match through Object.Equals, which CFeedTrayStatus does not
    ''' override. They therefore find only the same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer

        Return (List.IndexOf(value))

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CFeedTrayStatus)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
        Return (List.Contains(value))
    End Function

    Public Function Copy() As CFeedTrayStatusList
        Dim objInfo As New CFeedTrayStatusList()
        For ii As Integer = 0 To (Me.Count - 1)
            objInfo.Add(Me.Item(ii).Copy)
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False for Nothing or a different Count, then compares position by position. [A, B]
    ''' against [B, A] is False, and two empty lists are equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
        If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then
            Return False
        End If

        For ii As Integer = 0 To (Me.Count - 1)
            If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                Return False
            End If
        Next

        Return True
    End Function
#End Region

End Class

End Namespace
