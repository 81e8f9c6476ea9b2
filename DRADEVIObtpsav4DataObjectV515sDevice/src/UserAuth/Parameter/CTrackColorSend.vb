' Holds a send on/off flag as Boolean text for XML, with IsSend as the typed view that
' XmlSerializer skips.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CTrackColorSend

        Private mySend As String

        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

        Public Sub New()
            mySend = "False"
        End Sub

        Public Function Copy() As CTrackColorSend
            Dim myClone As New CTrackColorSend
            With myClone
                .Send = Me.Send
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Compares the parsed flags, not the text, so a stored "True" and a stored "1" are equal.
        ''' Text that CBool cannot read raises InvalidCastException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackColorSend) As Boolean
            With objInfo
                If Me.IsSend.Equals(.IsSend) = False Then Return False
            End With
            Return True
        End Function

        Public Sub SetDefault()
            mySend = CStr(False)
        End Sub

        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes CStr of the Boolean, which is "True" or "False", so any value set through
                ' IsSend parses back.
                mySend = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
