' Keeps an ordered, index-addressed list of CVersion entries on top of CollectionBase, whose List
' does the storage, so the typed members only cast to and from CVersion. Copy builds a new
' collection of element copies, and Equals compares two collections position by position.
Option Explicit On
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    <XmlType(Namespace:="DataObjectV401.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                Return CType(List(index), CVersion)
            End Get
            Set(ByVal Value As CVersion)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CVersion) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' ArrayList lookup relies on Object.Equals, which CVersion does not override, so IndexOf,
        ''' Contains and Remove match only the same instance, never an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CVersion) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CVersionCollection
            Copy = New CVersionCollection

            For i As Integer = 0 To Me.Count - 1
                Copy.Add(Me(i).Copy)
            Next
        End Function

        ''' <summary>
        ''' Order matters: [A, B] against [B, A] returns False at index 0, and a count of 2 against
        ''' 3 returns False before any entry is read. A Nothing entry on either side throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            If objInfo Is Nothing Then Return False

            If Not (objInfo.Count = Me.Count) Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not (objInfo.Item(i).Equals(Me.Item(i)) = True) Then Return False
            Next

            Return True
        End Function

    End Class
End Namespace
