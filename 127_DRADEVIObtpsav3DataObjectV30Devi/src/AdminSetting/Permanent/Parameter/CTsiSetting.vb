' Holds one setting record of seven string fields for XML serialization, with a value copy and a
' field-by-field comparison. The parameterless constructor, which XmlSerializer also runs first,
' sets every field to an empty string, so fields missing from the XML stay empty rather than
' Nothing. Copy and Equals read the fields through the properties in the same order, so a new
' field must be added to New, Copy and Equals together, or copies and comparisons will ignore it.
Imports System
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CTsiSetting

#Region "Member Valiable"

    Private myIndex As String
    Private myDestination As String
    Private myTsiInfo As String
    Private myBoxNo As String
    Private myEmail As String
    Private myAbbrNo As String
    Private myGroupAbbrNo As String
#End Region

#Region "Property"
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
#End Region

#Region "New()"
    Public Sub New()
        myIndex = ""
        myDestination = ""
        myTsiInfo = ""
        myBoxNo = ""
        myEmail = ""
        myAbbrNo = ""
        myGroupAbbrNo = ""
    End Sub
#End Region

#Region "Shared Method"

    ''' <summary>
    ''' Strings are immutable, so copying the references gives an independent object, and later
    ''' edits to one instance never reach the other.
    ''' </summary>
    Public Function Copy() As CTsiSetting
        Dim objCopy As New CTsiSetting
        With objCopy
            .Index = Index
            .Destination = Destination
            .TsiInfo = TsiInfo
            .BoxNo = BoxNo
            .Email = Email
            .AbbrNo = AbbrNo
            .GroupAbbrNo = GroupAbbrNo
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Compares each field as case-sensitive ordinal text and stops at the first difference.
    ''' objInfo and every field on both sides must be non-Nothing, which New ensures until a setter
    ''' stores Nothing; otherwise a NullReferenceException is thrown. Because this is an overload,
    ''' collections and callers of Object.Equals do not use it.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTsiSetting) As Boolean
        With objInfo
            If Not Me.Index.Equals(.Index) Then Return False
            If Not Me.Destination.Equals(.Destination) Then Return False
            If Not Me.TsiInfo.Equals(.TsiInfo) Then Return False
            If Not Me.BoxNo.Equals(.BoxNo) Then Return False
            If Not Me.Email.Equals(.Email) Then Return False
            If Not Me.AbbrNo.Equals(.AbbrNo) Then Return False
            If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
