' Typed collection of CKey entries built on CollectionBase, used as the key list inside CWep. The
' typed members forward to the base list. Copy deep-copies each key, and Equals compares two lists
' position by position.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CKeyList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CKey
        Get
            ' CType throws InvalidCastException if the base list holds an element that is not a
            ' CKey.
            Item = CType(MyBase.List(index), CKey)
        End Get
        Set(ByVal Value As CKey)
            MyBase.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CKey) As Integer
        Add = MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CKey) As Integer
        ' The base list matches elements with Object.Equals, which CKey does not override.
        ' IndexOf, Remove and Contains therefore find only the same instance, not a CKey.Copy of
        ' it.
        IndexOf = MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CKey)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CKey) As Boolean
        Contains = MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CKeyList
        Dim tmp As New CKeyList
        ' Each element goes through CKey.Copy, so the new list shares no CKey objects with this
        ' one.
        For i As Integer = 0 To Me.Count - 1
            tmp.Add(Me.Item(i).Copy)
        Next
        Return tmp
    End Function

    ''' <summary>
    ''' Order matters: lists holding the same keys in different positions are unequal. A Nothing
    ''' argument or a different Count returns False before any key is read. For example, two keys
    ''' against three returns False at the count check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CKeyList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo(i).Equals(Me(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
End Namespace
