' Holds entries made of an index, a community name and an access right, as strings that
' XmlSerializer persists under Community and CommunityList. CCommunityList is a typed
' CollectionBase that clones entries in Copy, compares them pairwise in Equals, and finds the
' first entry with a given access right.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="Community")> _
    Public Class CCommunity
        Private myIndex As String
        Private myCommunityName As String
        Private myAccessRight As String

        ''' <summary>
        ''' Values offered for AccessRight. The setter does not check them, and a new entry starts
        ''' with "" instead.
        ''' </summary>
        Public Const AccessRight_ReadWrite As String = "ReadWrite"
        Public Const AccessRight_ReadOnly As String = "ReadOnly"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property CommunityName() As String
            Get
                Return Me.myCommunityName
            End Get
            Set(ByVal value As String)
                Me.myCommunityName = value
            End Set
        End Property

        Public Property AccessRight() As String
            Get
                Return Me.myAccessRight
            End Get
            Set(ByVal value As String)
                Me.myAccessRight = value
            End Set
        End Property

        Public Sub New()
            Me.myIndex = ""
            Me.myCommunityName = ""
            Me.myAccessRight = ""
        End Sub

        Public Function Copy() As CCommunity
            Dim ItemCopy As New CCommunity
            With ItemCopy
                .Index = Me.Index
                .CommunityName = Me.CommunityName
                .AccessRight = Me.AccessRight
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison for each field, so "readonly" does not equal
        ''' "ReadOnly". A Nothing argument or field raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommunity) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.CommunityName.Equals(.CommunityName) Then Return False
                If Not Me.AccessRight.Equals(.AccessRight) Then Return False
            End With
            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(TypeName:="CommunityList")> _
    Public Class CCommunityList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                Return CType(List(index), CCommunity)
            End Get
            Set(ByVal value As CCommunity)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new position. CollectionBase rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CCommunity) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference, because CCommunity's typed Equals does
        ''' not override Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommunity) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCommunity)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCommunity)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCommunity) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Clones each entry, so the copy shares no entry objects with this list.
        ''' </summary>
        Public Function Copy() As CCommunityList
            Dim ListCopy As New CCommunityList
            For i As Integer = 0 To Me.Count - 1
                ListCopy.Add(Me.Item(i).Copy)
            Next
            Return ListCopy
        End Function

        ''' <summary>
        ''' Checks length first, then compares position by position, so the same entries in another
        ''' order compare unequal. A Nothing entry raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommunityList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' A linear scan that returns the first entry whose AccessRight equals the argument under
        ''' VB's =, or Nothing if none does. The entry itself is returned, so changing it changes
        ''' the list.
        ''' </summary>
        Public Function GetItemByAccessRight(ByVal _AccessRight As String) As CCommunity
            For i As Integer = 0 To Me.Count - 1
                ' VB's = treats Nothing as "", so a Nothing argument matches entries whose
                ' AccessRight is empty.
                If Me.Item(i).AccessRight = _AccessRight Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
