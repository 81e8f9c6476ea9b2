' Typed list of strings on CollectionBase, read and written by XmlSerializer through its Integer
' indexer and Add. Copy rebuilds the list in the same order, and Equals compares it position by
' position.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo.Parameter
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.DetailInfo.Parameter")> Public Class CReportPrintCollection

    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As String
        Get
            Item = CStr(MyBase.List(index))
        End Get
        Set(ByVal Value As String)
            MyBase.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As String) As Integer
        Add = MyBase.List.Add(value)
    End Function

    ''' <summary>
    ''' Unlike the object collections, these lookups use String's value equality. A different string
    ''' instance with the same text is still found.
    ''' </summary>
    Public Function IndexOf(ByVal value As String) As Integer
        IndexOf = MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As String)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As String)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As String) As Boolean
        Contains = MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CReportPrintCollection
        Dim tmp As New CReportPrintCollection
        For i As Integer = 0 To Me.Count - 1
            ' Strings are immutable, so adding the same references still gives a list that is
            ' independent of the original.
            tmp.Add(Me.Item(i))
        Next
        Return tmp
    End Function

    Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            ' String.Equals is ordinal and case-sensitive, so "A" and "a" compare unequal. A
            ' Nothing item in objInfo raises NullReferenceException here.
            If objInfo(i).Equals(Me(i)) = False Then
                Return False
            End If
        Next

        Return True

    End Function
End Class
End Namespace
