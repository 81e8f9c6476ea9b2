' Holds the Bw send settings as three text values: a send switch, a limit switch and the limit
' itself, serialized in the DataObjectV55.Device.UserAuth.Parameter XML namespace. IsSend and
' IsLimitOn give Boolean views through CBool and CStr and are kept out of the XML.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV55.Device.UserAuth.Parameter")> _
    Public Class CTrackBwSend
        Private mySend As String = "False"
        Private myLimitOn As String = "False"
        Private myLimit As String = ""

        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal value As String)
                mySend = value
            End Set
        End Property
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        Public Function Copy() As CTrackBwSend
            Dim Info As New CTrackBwSend
            With Info
                .Send = Send
                .LimitOn = LimitOn
                .Limit = Limit
            End With
            Return Info
        End Function

        ''' <summary>
        ''' Unlike CTrackColorSend, compares the raw text, so "True" and "true" differ here though
        ''' IsSend reads both as True; objInfo and all three values must be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackBwSend) As Boolean
            With objInfo
                If Not Send.Equals(.Send) Then Return False
                If Not LimitOn.Equals(.LimitOn) Then Return False
                If Not Limit.Equals(.Limit) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' Restores the values the field initializers give: "False", "False" and an empty limit.
        ''' </summary>
        Public Sub SetDefault()
            mySend = CStr(False)
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' Send must be text CBool can convert, such as True, False or a number; the setter
                ' always writes True or False.
                Return CBool(mySend)
            End Get
            Set(ByVal value As Boolean)
                mySend = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                Return CBool(myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CStr(value)
            End Set
        End Property
    End Class
End Namespace
