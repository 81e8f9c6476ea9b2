' Stores six print choices as strings and exposes each again as a Boolean property, with both
' views reading and writing the same private field. The string properties are what XmlSerializer
' writes; the Is-prefixed Boolean ones are marked XmlIgnore and convert with Visual Basic's
' implicit String/Boolean rules, so True is stored as "True". The constructor sets the defaults
' through that same conversion, Copy moves the string forms into a new instance, and Equals
' compares them as text.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIfaxPermanentReport
        'Mdn Message Print
        Private myMdnMessagePrint As String

        ''' <summary>
        ''' Paired with IsMdnMessagePrint over myMdnMessagePrint; setting either one changes what
        ''' the other returns.
        ''' </summary>
        Public Property MdnMessagePrint() As String
            Get
                Return myMdnMessagePrint
            End Get
            Set(ByVal Value As String)
                myMdnMessagePrint = Value
            End Set
        End Property

        'Dsn Message Print
        Private myDsnMessagePrint As String

        Public Property DsnMessagePrint() As String
            Get
                Return myDsnMessagePrint
            End Get
            Set(ByVal Value As String)
                myDsnMessagePrint = Value
            End Set
        End Property

        'Mail Body Print
        Private myMailBodyPrint As String

        Public Property MailBodyPrint() As String
            Get
                Return myMailBodyPrint
            End Get
            Set(ByVal Value As String)
                myMailBodyPrint = Value
            End Set
        End Property

        'Error mail print
        Private myErrorMailPrint As String

        Public Property ErrorMailPrint() As String
            Get
                Return myErrorMailPrint
            End Get
            Set(ByVal Value As String)
                myErrorMailPrint = Value
            End Set
        End Property

        'Send error report print
        Private mySendErrorReportPrint As String

        Public Property SendErrorReportPrint() As String
            Get
                Return mySendErrorReportPrint
            End Get
            Set(ByVal Value As String)
                mySendErrorReportPrint = Value
            End Set
        End Property

        'Receive error report print
        Private myReceiveErrorReportPrint As String

        Public Property ReceiveErrorReportPrint() As String
            Get
                Return myReceiveErrorReportPrint
            End Get
            Set(ByVal Value As String)
                myReceiveErrorReportPrint = Value
            End Set
        End Property

        Public Sub New()
            ' Boolean literals assigned to String fields become "True" and "False" by implicit
            ' conversion, so a new instance serializes with those texts.
            myMdnMessagePrint = True
            ' DsnMessagePrint is the one choice that defaults to off.
            myDsnMessagePrint = False
            myMailBodyPrint = True
            myErrorMailPrint = True
            mySendErrorReportPrint = True
            myReceiveErrorReportPrint = True
        End Sub

        ''' <summary>
        ''' Copies the string forms, so any text, even one that is not "True" or "False", is carried
        ''' over unchanged.
        ''' </summary>
        Public Function Copy() As CIfaxPermanentReport
            Dim objInfo As New CIfaxPermanentReport
            With objInfo
                .MdnMessagePrint = MdnMessagePrint
                .DsnMessagePrint = DsnMessagePrint
                .MailBodyPrint = MailBodyPrint
                .ErrorMailPrint = ErrorMailPrint
                .SendErrorReportPrint = SendErrorReportPrint
                .ReceiveErrorReportPrint = ReceiveErrorReportPrint
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares text, not meaning: "true" and "True" convert to the same Boolean, yet Equals
        ''' returns False for them. A Nothing objInfo, or a field set to Nothing, raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxPermanentReport) As Boolean
            With objInfo
                If Not MdnMessagePrint.Equals(.MdnMessagePrint) Then
                    Return False
                End If
                If Not DsnMessagePrint.Equals(.DsnMessagePrint) Then
                    Return False
                End If
                If Not MailBodyPrint.Equals(.MailBodyPrint) Then
                    Return False
                End If

                If Not ErrorMailPrint.Equals(.ErrorMailPrint) Then
                    Return False
                End If

                If Not SendErrorReportPrint.Equals(.SendErrorReportPrint) Then
                    Return False
                End If

                If Not ReceiveErrorReportPrint.Equals(.ReceiveErrorReportPrint) Then
                    Return False
                End If

            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> Public Property IsMdnMessagePrint() As Boolean
            Get
                ' Converts the stored text to Boolean on each read: "True" or "False" in any
                ' letter case convert directly, numeric text such as "1" reads as True, and other
                ' text such as "On" raises InvalidCastException.
                Return myMdnMessagePrint
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back "True" or "False", replacing whatever text the XML supplied.
                myMdnMessagePrint = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> Public Property IsDsnMessagePrint() As Boolean
            Get
                Return myDsnMessagePrint
            End Get
            Set(ByVal Value As Boolean)
                myDsnMessagePrint = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> Public Property IsMailBodyPrint() As Boolean
            Get
                Return myMailBodyPrint
            End Get
            Set(ByVal Value As Boolean)
                myMailBodyPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion rules as IsMdnMessagePrint, applied to the ErrorMailPrint text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsErrorMailPrintt() As Boolean
            Get
                Return myErrorMailPrint
            End Get
            Set(ByVal Value As Boolean)
                myErrorMailPrint = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> Public Property IsSendErrorReportPrint() As Boolean
            Get
                Return mySendErrorReportPrint
            End Get
            Set(ByVal Value As Boolean)
                mySendErrorReportPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the other Is-prefixed properties, kept out of XML, so each choice is stored once,
        ''' as the ReceiveErrorReportPrint string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsReceiveErrorReportPrint() As Boolean
            Get
                Return myReceiveErrorReportPrint
            End Get
            Set(ByVal Value As Boolean)
                myReceiveErrorReportPrint = Value
            End Set
        End Property
    End Class
End Namespace
