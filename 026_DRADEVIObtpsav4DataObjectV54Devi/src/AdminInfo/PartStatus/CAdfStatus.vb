' Holds four string readings of an ADF (Type, PaperExist, Open, TemporaryRescue) as an
' XML-serializable data object. Copy produces an independent duplicate, and Equals compares two
' instances member by member. The constructor gives every member an empty string, so Equals can
' run on a fresh instance. Each member must stay non-Nothing for Equals, because it calls
' String.Equals on this object's own values.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
<XmlType(Namespace := "DataObjectV54.Device.AdminInfo.PartStatus")> _
Public Class CAdfStatus

    Private myType As String
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private myPaperExist As String
    Public Property PaperExist() As String
        Get
            Return myPaperExist
        End Get
        Set(ByVal Value As String)
            myPaperExist = Value
        End Set
    End Property

    Private myOpen As String
    Public Property Open() As String
        Get
            Return myOpen
        End Get
        Set(ByVal Value As String)
            myOpen = Value
        End Set
    End Property

    Private myTemporaryRescue As String
    Public Property TemporaryRescue() As String
        Get
            Return myTemporaryRescue
        End Get
        Set(ByVal Value As String)
            myTemporaryRescue = Value
        End Set
    End Property

    Public Sub New()
        myType = ""
        myPaperExist = ""
        myOpen = ""
        myTemporaryRescue = ""
    End Sub

    Public Function Copy() As CAdfStatus
        Dim objInfo As New CAdfStatus
        With objInfo
            .Type = Me.Type
            .PaperExist = Me.PaperExist
            .Open = Me.Open
            .TemporaryRescue = Me.TemporaryRescue
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares Type, PaperExist, Open and TemporaryRescue in that order with ordinal,
    ''' case-sensitive String.Equals and returns False at the first mismatch, so "Open" against
    ''' "open" gives False. objInfo must not be Nothing, because its members are read directly.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            ElseIf Not Me.PaperExist.Equals(.PaperExist) Then
                Return False
            ElseIf Not Me.Open.Equals(.Open) Then
                Return False
            ElseIf Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

End Namespace
