' Stores a network fax error report flag as a string, exposes it as a Boolean through an
' XML-ignored property, and copies and compares the string.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CNetworkFaxReport
        Private myNetworkFaxError As String

        Public Property NetworkFaxError() As String
            Get
                Return (myNetworkFaxError)
            End Get
            Set(ByVal Value As String)
                myNetworkFaxError = Value
            End Set
        End Property

        Public Sub New()
            ' The Boolean True is converted to "True", so a new instance reads back True through
            ' IsNetworkFaxError.
            myNetworkFaxError = True
        End Sub

        Public Function Copy() As CNetworkFaxReport

            Dim work As New CNetworkFaxReport()

            With work
                .NetworkFaxError = Me.NetworkFaxError
            End With
            Return work

        End Function

        Public Function Equals(ByVal objInfo As CNetworkFaxReport) As Boolean

            With objInfo
                ' Ordinal, case-sensitive: "True" and "true" compare unequal here although CBool
                ' gives True for both.
                If (Not Me.NetworkFaxError.Equals(.NetworkFaxError)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' Network Error
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsNetworkFaxError() As Boolean
            Get
                Return CBool(myNetworkFaxError)
            End Get
            Set(ByVal value As Boolean)
                myNetworkFaxError = value
            End Set
        End Property
    End Class
End Namespace
