' Describes one feed tray as XML-serializable strings plus a nested CTrayStatusPaperSize. Copy and
' Equals reach into that nested object instead of sharing or comparing its reference. The
' constructor fills each string with an empty string and creates a paper-size object. Both Copy
' and Equals rely on this, because they call methods on PaperSize without checking it first.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

<XmlType(Namespace := "DataObjectV54.Device.AdminInfo.PartStatus")> _
Public Class CFeedTrayStatus

    Private myType As String
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private myName As String
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    Private myPaperStatus As String
    Public Property PaperStatus() As String
        Get
            Return myPaperStatus
        End Get
        Set(ByVal Value As String)
            myPaperStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Must stay non-Nothing: Copy calls PaperSize.Copy and Equals calls PaperSize.Equals with no
    ''' check.
    ''' </summary>
    Private myPaperSize As CTrayStatusPaperSize
    Public Property PaperSize() As CTrayStatusPaperSize
        Get
            Return myPaperSize
        End Get
        Set(ByVal Value As CTrayStatusPaperSize)
            myPaperSize = Value
        End Set
    End Property

    Private myPaperType As String
    Public Property PaperType() As String
        Get
            Return myPaperType
        End Get
        Set(ByVal Value As String)
            myPaperType = Value
        End Set
    End Property

    Private myRemain As String
    Public Property Remain() As String
        Get
            Return myRemain
        End Get
        Set(ByVal Value As String)
            myRemain = Value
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

    ''' <summary>
    ''' Gives every member a non-Nothing starting value, so Copy and Equals work on an instance that
    ''' has never been filled in.
    ''' </summary>
    Public Sub New()
        myType = ""
        myName = ""
        myPaperStatus = ""
        myPaperSize = New CTrayStatusPaperSize
        myPaperType = ""
        myRemain = ""
        myTemporaryRescue = ""
    End Sub

    Public Function Copy() As CFeedTrayStatus
        Dim objInfo As New CFeedTrayStatus
        With objInfo
            .Type = Me.Type
            .Name = Me.Name
            .PaperStatus = Me.PaperStatus
            ' Duplicates the paper size through its own Copy, so later changes to the copy's
            ' SizeCode, Dimension or FeedDirection leave this tray unchanged. Strings are
            ' immutable, so plain assignment is enough for the other members.
            .PaperSize = Me.PaperSize.Copy
            .PaperType = Me.PaperType
            .Remain = Me.Remain
            .TemporaryRescue = Me.TemporaryRescue
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Checks members in declaration order with ordinal String.Equals and stops at the first
    ''' difference. PaperSize goes through CTrayStatusPaperSize.Equals, so two trays holding
    ''' separate but equal paper-size objects compare equal. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then
                Return False
            ElseIf Not Me.Name.Equals(.Name) Then
                Return False
            ElseIf Not Me.PaperStatus.Equals(.PaperStatus) Then
                Return False
            ElseIf Not Me.PaperSize.Equals(.PaperSize) Then
                Return False
            ElseIf Not Me.PaperType.Equals(.PaperType) Then
                Return False
            ElseIf Not Me.Remain.Equals(.Remain) Then
                Return False
            ElseIf Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

End Namespace
