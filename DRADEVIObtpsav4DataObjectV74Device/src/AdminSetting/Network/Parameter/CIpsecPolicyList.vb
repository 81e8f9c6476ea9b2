Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Ordered collection of policy rows, serialized as IpsecPolicyList.
''' </summary>
<XmlTypeAttribute(TypeName:="IpsecPolicyList")> _
Public Class CIpsecPolicyList
    Inherits CollectionBase

    ''' <summary>
    ''' Upper bound on rows. Add and Insert here do not check it, so callers must keep Count at or
    ''' below 10.
    ''' </summary>
    Public Const MAX_COUNT As Integer = 10

    Default Public Property Item(ByVal index As Integer) As CIpsecPolicyInfo
        Get
            Return CType(Me.List(index), CIpsecPolicyInfo)
        End Get
        Set(ByVal value As CIpsecPolicyInfo)
            Me.List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CIpsecPolicyInfo) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CIpsecPolicyInfo) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecPolicyInfo)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CIpsecPolicyInfo)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CIpsecPolicyInfo) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' Each row is copied, so edits to the result leave this list untouched. An empty list yields
    ''' an empty list.
    ''' </summary>
    Public Function Copy() As CIpsecPolicyList

        Dim destination As New CIpsecPolicyList
        For i As Integer = 0 To Me.Count - 1
            destination.Add(Me.Item(i).Copy)
        Next
        Return destination
    End Function

    ''' <summary>
    ''' Order matters: the same rows in another order compare unequal. A Nothing argument gives
    ''' False, and a Nothing row throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIpsecPolicyList) As Boolean
        If objInfo Is Nothing = True Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function

End Class

End Namespace
