' Holds one entry of a list of text settings, each stored as a string that starts empty, so
' XmlSerializer writes the public properties as plain elements in the namespace given below. Copy
' builds an independent entry field by field, and Equals compares the same seven fields in order.
' CTsiCollection builds its own Copy and Equals by calling these two methods on each element.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' The XmlType namespace decides the XML namespace the serializer reads and writes for this
    ''' type, so changing it changes the stored XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTsiSetting
        ''' <summary>
        ''' Every field starts as an empty string rather than Nothing, which lets Equals call
        ''' String.Equals on it directly; assigning Nothing through a setter would make that call
        ''' throw.
        ''' </summary>
        Private myIndex As String = ""
        Private myDestination As String = ""
        Private myTsiInfo As String = ""
        Private myBoxNo As String = ""
        Private myEmail As String = ""
        Private myAbbrNo As String = ""
        Private myGroupAbbrNo As String = ""

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property Destination() As String
            Get
                Return myDestination
            End Get
            Set(ByVal Value As String)
                myDestination = Value
            End Set
        End Property
        Public Property TsiInfo() As String
            Get
                Return myTsiInfo
            End Get
            Set(ByVal Value As String)
                myTsiInfo = Value
            End Set
        End Property
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal Value As String)
                myBoxNo = Value
            End Set
        End Property
        Public Property Email() As String
            Get
                Return myEmail
            End Get
            Set(ByVal Value As String)
                myEmail = Value
            End Set
        End Property
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        Public Function Copy() As CTsiSetting
            ' Strings are immutable in .NET, so assigning them directly leaves the copy
            ' independent of this instance.
            Dim objDest As New CTsiSetting()
            With objDest
                .Index = Me.Index
                .Destination = Me.Destination
                .TsiInfo = Me.TsiInfo
                .BoxNo = Me.BoxNo
                .Email = Me.Email
                .AbbrNo = Me.AbbrNo
                .GroupAbbrNo = Me.GroupAbbrNo
            End With
            Return objDest
        End Function

        ''' <summary>
        ''' Is equals the specified object information?
        ''' </summary>
        ''' <param name="objInfo">Object information.</param>
        Public Overloads Function Equals(ByVal objInfo As CTsiSetting) As Boolean
            ' objInfo must not be Nothing, since each check reads through it; comparison is
            ' ordinal and case-sensitive and stops at the first differing field, so an Index of
            ' "1" against "01" returns False.
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Destination.Equals(.Destination) Then Return False
                If Not TsiInfo.Equals(.TsiInfo) Then Return False
                If Not BoxNo.Equals(.BoxNo) Then Return False
                If Not Email.Equals(.Email) Then Return False
                If Not AbbrNo.Equals(.AbbrNo) Then Return False
                If Not GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
