' Keeps one send switch as Boolean text for XML and offers IsSend as a converted Boolean view that
' XmlSerializer ignores.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTrackColorSend
        ''' <summary>
        ''' Starts as "False" because IsSend converts this text with CBool, which throws on empty or
        ''' non-Boolean text.
        ''' </summary>
        Private mySend As String = "False"
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal value As String)
                mySend = value
            End Set
        End Property

        Public Function Copy() As CTrackColorSend
            Dim Info As New CTrackColorSend
            With Info
                .Send = Send
            End With
            Return Info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrackColorSend) As Boolean
            With objInfo
                ' Comparison goes through the converted values, so "true" and "True" match;
                ' objInfo must not be Nothing.
                If Not IsSend.Equals(.IsSend) Then Return False
                Return True
            End With
        End Function

        Public Sub SetDefault()
            mySend = CStr(False)
        End Sub

        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                Return CBool(mySend)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False".
                mySend = CStr(value)
            End Set
        End Property
    End Class
End Namespace
