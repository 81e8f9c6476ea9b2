' Keeps an ordered CollectionBase list of CTsiSetting entries for XML serialization, with typed
' wrappers over the base list for access and edits. Copy fills a new collection with each entry's
' own Copy. Equals compares two collections entry by entry at matching positions.
Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
'--------------------------------------------------------------------------------------------------------------------
' Class Outline:10.49.	システム設定 (Parameter)
'--------------------------------------------------------------------------------------------------------------------
''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CTsiCollection
    Inherits System.Collections.CollectionBase
    Default Public Property Item(ByVal index As Integer) As CTsiSetting
        Get
            Return CType(List.Item(index), CTsiSetting)
        End Get
        Set(ByVal value As CTsiSetting)
            Me.List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CTsiSetting) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains use the base list's lookup. It matches by the object's default
    ''' Equals, not by the field-comparing overload that CTsiSetting defines.
    ''' </summary>
    Public Function IndexOf(ByVal value As CTsiSetting) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTsiSetting)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTsiSetting) As Boolean
        Return (Me.List.Contains(value))
    End Function

    Public Function Copy() As CTsiCollection
        Dim copyInfoCol As New CTsiCollection

        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Each entry is cloned through CTsiSetting.Copy, so the new list holds new objects in
            ' the same order.
            copyInfoCol.Add(Item(i).Copy)
        Next

        Return copyInfoCol
    End Function

    Public Overloads Function Equals(ByVal objInfo As CTsiCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Count - 1
            ' Returns False at the first position whose entries differ. Two empty collections
            ' return True.
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
