Option Strict On
Option Explicit On
Imports System
Imports System.Collections.Generic

Namespace AdminSetting.Network.Parameter

    ''' <summary>List of IPSec SA settings</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CIpsecSaInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>Maximum value</summary>
        Public Const MAX_COUNT As Integer = 10

        ''' <summary>Add, get, set an object</summary>
        ''' <param name="index">index</param>
        ''' <value>Objects to set</value>
        ''' <returns>Get object</returns>
        Default Public Property Item(ByVal index As Integer) As CIpsecSaInfo
            Get
                ' The typed indexer casts back from the untyped inner list. index must be 0 to
                ' Count-1, or the inner list throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CIpsecSaInfo)
            End Get
            Set(ByVal Value As CIpsecSaInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>Add</summary>
        Public Function Add(ByVal value As CIpsecSaInfo) As Integer
            ' MAX_COUNT (10) is not checked here, in Insert or in the indexer, so keeping within
            ' it is up to callers. XmlSerializer also fills the list through Add when loading.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>Get the index value of an object</summary>
        Public Function IndexOf(ByVal value As CIpsecSaInfo) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which the
            ' Equals(CIpsecSaInfo) overload does not override. They find an entry only by
            ' reference, never by equal field values.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>Insert</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecSaInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>Delete</summary>
        Public Sub Remove(ByVal value As CIpsecSaInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>Get whether it is included</summary>
        ''' <param name="value">objects to look for</param>
        ''' <returns>return value</returns>
        Public Function Contains(ByVal value As CIpsecSaInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>Copy</summary>
        ''' <returns>Copied objects</returns>
        Public Function Copy() As CIpsecSaInfoList
            ' Entries are copied one by one in the same order, so the new list is independent and
            ' compares equal to this one.
            Dim objNewInstance As New CIpsecSaInfoList()
            For intCount As Integer = 0 To MyBase.Count - 1
                objNewInstance.Add(Me(intCount).Copy())
            Next
            Return objNewInstance
        End Function

        ''' <summary>Compare check</summary>
        ''' <param name="objInfo">List object</param>
        ''' <returns>Comparison result</returns>
        Public Function Equals(ByVal objInfo As CIpsecSaInfoList) As Boolean
            ' If different, false
            If objInfo Is Nothing Then Return False
            ' The comparison is positional: the same entries in a different order compare unequal.
            ' Two empty lists are equal. No entry may be Nothing.
            If objInfo.Count <> MyBase.Count Then Return False
            For intCount As Integer = 0 To MyBase.Count - 1
                ' Equals runs on the other list's entry, so that entry's fields are the ones
                ' dereferenced.
                If Not objInfo(intCount).Equals(Me(intCount)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>Is it set to enable in the list?</summary>
        ''' <returns>True if it's valid.</returns>
        Public Function IsEnable() As Boolean
            ' This returns True at the first entered entry, and an empty list gives False. Each
            ' IsEntry read parses the Entry text, so an unreadable Entry throws before later
            ' entries are examined.
            For intCount As Integer = 0 To MyBase.Count - 1
                If Me(intCount).IsEntry Then Return True
            Next
            Return False
        End Function

        ''' <summary>During settings are ESP + AH and more than one exists in the list</summary>
        ''' <returns>True if more than one exists. False, if 1 or less available.</returns>
        Public Function IsDuplicateEspAh() As Boolean
            ' Only entered entries are counted. Example: entered/Esp_Ah, not entered/Esp_Ah,
            ' entered/Esp_Ah gives a count of 2 and returns True, while a single entered Esp_Ah
            ' gives False. AndAlso skips the protocol test for entries that are not entered. The
            ' protocol text must match "Esp_Ah" exactly.
            Dim intCount As Integer = 0
            For i As Integer = 0 To MyBase.Count - 1
                If Me(i).IsEntry AndAlso Me(i).SecurityProtocol = CIpsecSaInfo.SecurityProtocol_EspAh Then
                    intCount += 1
                End If
            Next

            If intCount > 1 Then
                Return True
            End If

            Return False
        End Function
    End Class

End Namespace
