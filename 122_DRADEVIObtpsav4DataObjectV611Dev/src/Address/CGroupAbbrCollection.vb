' Typed list of group abbreviation entries over CollectionBase, with the same copy, compare and
' status helpers as the abbreviation list plus a lookup by group number. The status methods read
' each entry's EditFlag, and Copy builds a new list from each entry's Copy in the same order.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV611.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Upper bound on the number of groups; Add and Insert do not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        Public Sub New()
            MyBase.New()
        End Sub
        Public Default Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(Me.List(index), CGroupAbbr)
            End Get
            Set(ByVal value As CGroupAbbr)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use the list's Object.Equals, which CGroupAbbr does not
        ''' override, so they match only the same instance; ContainsKey matches by group number.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CGroupAbbrCollection
            Dim objInfo As New CGroupAbbrCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Positional, order-sensitive comparison that uses CGroupAbbr.Equals, which ignores
        ''' EditFlag.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            Dim i As Integer

            For i = 0 To Me.Count - 1
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Counts only groups whose EditFlag is Registered.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim intCount As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    intCount += 1
                End If
            Next
            Return intCount
        End Function

        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).IsError()) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).IsEdited()) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Checks for duplicates by GroupAbbrNo using an exact string match, and also finds target
        ''' itself if it is stored. Nothing or an empty number returns False, so groups without a
        ''' number never collide.
        ''' </summary>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            If target Is Nothing Then
                Return False
            End If
            If target.GroupAbbrNo Is Nothing OrElse _
               target.GroupAbbrNo.Equals("") Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo)) Then
                    Return True
                End If
            Next
            Return False
        End Function


    End Class
End Namespace
