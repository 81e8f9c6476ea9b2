' Describes one community entry by index, name and access right, all kept as strings written to
' XML. AccessRight is meant to hold one of the two public constants, but the setter accepts any
' text and the constructor leaves it empty. Copy and Equals cover the three strings.
' CCommunityList uses both and searches its entries by AccessRight.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CCommunity
        Private myIndex As String
        Private myCommunityName As String
        Private myAccessRight As String

        ''' <summary>
        ''' These are the tokens CCommunityList.GetItemByAccessRight compares against with the =
        ''' operator.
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
            ' An empty access right matches neither constant, so a lookup for either one does not
            ' find a new entry.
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

        Public Function Equals(ByVal objInfo As CCommunity) As Boolean
            With objInfo
                ' Ordinal comparison of all three strings. objInfo and this instance's strings
                ' must be non-Nothing.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.CommunityName.Equals(.CommunityName) Then Return False
                If Not Me.AccessRight.Equals(.AccessRight) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
