' Typed wrapper over CollectionBase for feed tray statuses, adding a copy that duplicates each
' element and a comparison that matches elements by position. Both rely on the element's own Copy
' and Equals.
Option Explicit On
Option Strict On
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' Constructor

#Region "Add to Remove"

        ''' <summary>
        ''' The inner list stores Object, so the getter casts back; an index outside 0 to Count - 1
        ''' throws from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                Return DirectCast(List(index), CFeedTrayStatus)
            End Get
            Set(ByVal value As CFeedTrayStatus)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            ' Returns the index of the new item, which equals the Count before the call;
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            ' IndexOf, Remove and Contains use Object.Equals, which CFeedTrayStatus does not
            ' override, so they find only the same instance and not an equal copy.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFeedTrayStatus)
            ' CollectionBase throws ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "Instance"
        ''' <summary>
        ''' Each element goes through its own Copy, so the new list holds new element objects.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatusList
            Dim theNew As New CFeedTrayStatusList
            For index As Integer = 0 To Me.Count - 1
                theNew.Add(Me(index).Copy)
            Next index
            Return theNew
        End Function

        ''' <summary>
        ''' Equal only when the counts match and each index holds equal items, so the same trays in
        ''' another order compare unequal; two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean

            If objInfo Is Nothing = True Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For index As Integer = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next index

            Return True
        End Function
#End Region ' Instance

    End Class

End Namespace
