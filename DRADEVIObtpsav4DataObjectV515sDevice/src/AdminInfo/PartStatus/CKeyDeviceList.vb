' Keeps an ordered list of CKeyDeviceInfo entries on CollectionBase, giving a typed indexer and
' list operations. It also provides a Copy that clones each entry and a position-by-position
' Equals, both of which CKeyDevice relies on.
Option Strict On
Option Explicit On
Option Compare Binary
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    Public Class CKeyDeviceList
        Inherits CollectionBase

#Region " Method "

        ''' <summary>
        ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException, and CollectionBase
        ''' rejects Nothing, so every stored entry is a CKeyDeviceInfo instance.
        ''' </summary>
        <XmlElement(ElementName:="KeyDevice")> _
        Default Public Property Item(ByVal index As Integer) As CKeyDeviceInfo
            Get
                Return CType(List(index), CKeyDeviceInfo)
            End Get

            Set(ByVal Value As CKeyDeviceInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CKeyDeviceInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by object reference, because CKeyDeviceInfo does not
        ''' override Object.Equals. A separate entry with the same field values is not found, and
        ''' removing an entry that is not held raises ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKeyDeviceInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKeyDeviceInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKeyDeviceInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKeyDeviceInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each entry is cloned through CKeyDeviceInfo.Copy, so the result holds new entry objects
        ''' in the same order. An empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CKeyDeviceList
            Dim ret As New CKeyDeviceList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Example: lists [A, B] and [B, A] with differing entries have the same Count of 2 but
        ''' fail at index 0, so the result is False. Nothing also gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDeviceList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
                Return True
            End If

        End Function

#End Region


    End Class

End Namespace
