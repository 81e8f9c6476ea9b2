' Typed wrapper over CollectionBase that holds CLdapServer entries in insertion order and
' serializes in the Parameter namespace. Copy builds a new list by copying each element. Equals
' compares two lists position by position.
Option Strict On
Imports System
Imports System.Collections.Generic

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' LDAP server list setting
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CLDAPServerList
        Inherits System.Collections.CollectionBase

        ''' <summary>Add, get an object</summary>
        ''' <param name="index">index</param>
        ''' <value>Objects to set</value>
        ''' <returns>Get object</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CLdapServer
            Get
                ' CType throws InvalidCastException if the slot holds an object of another type.
                Return CType(MyBase.List(index), CLdapServer)
            End Get
            Set(ByVal value As CLdapServer)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>Add</summary>
        Public Function Add(ByVal value As CLdapServer) As Integer
            ' The base list validates the value first, so Add(Nothing) throws
            ' ArgumentNullException. The return is the new element's index, for example 0 for the
            ' first server.
            Return MyBase.List.Add(value)
        End Function


        ''' <summary>Get the index value of an object</summary>
        Public Function IndexOf(ByVal value As CLdapServer) As Integer
            ' The inner list matches with Object.Equals, and CLdapServer only overloads Equals for
            ' its own type. IndexOf, Contains and Remove therefore find the same instance, not an
            ' equal copy: IndexOf(server.Copy()) returns -1.
            Return MyBase.List.IndexOf(value)
        End Function


        ''' <summary>Insert</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLdapServer)
            MyBase.List.Insert(index, value)
        End Sub


        ''' <summary>Delete</summary>
        Public Sub Remove(ByVal value As CLdapServer)
            ' Removes the first occurrence of this exact instance; the base class throws
            ' ArgumentException when the instance is not in the list.
            MyBase.List.Remove(value)
        End Sub


        ''' <summary>Is it included?</summary>
        Public Function Contains(ByVal value As CLdapServer) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>Copy</summary>
        ''' <returns>Copied object</returns>
        Public Function Copy() As CLDAPServerList
            Dim objNewInstance As New CLDAPServerList()
            For intCount As Integer = 0 To MyBase.Count - 1
                ' The new list holds the instances returned by each element's Copy rather than
                ' this list's references.
                objNewInstance.Add(Me(intCount).Copy())
            Next

            Return objNewInstance
        End Function

        ''' <summary>Compare check</summary>
        ''' <param name="objInfo">List object</param>
        ''' <returns>Compare results</returns>
        Public Function Equals(ByVal objInfo As CLDAPServerList) As Boolean
            ' If different, false
            If objInfo Is Nothing Then Return False
            ' A length mismatch returns False before any element is compared, so 2 servers against
            ' 3 is False at once.
            If objInfo.Count <> MyBase.Count Then Return False
            For intCount As Integer = 0 To MyBase.Count - 1
                ' Order-sensitive: the same servers in swapped positions compare unequal. The
                ' argument's element is the receiver, so a Nothing element in objInfo would throw.
                If Not objInfo(intCount).Equals(Me(intCount)) Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
