' Holds one switch, NetworkFaxError, as text that starts at "True". IsNetworkFaxError, which
' XmlSerializer skips, gives a Boolean view of the same field. Copy and Equals work on the text
' only.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNetworkFaxReport
        Private myNetworkFaxError As String
        Public Property NetworkFaxError() As String
            Get
                Return myNetworkFaxError
            End Get
            Set(ByVal Value As String)
                myNetworkFaxError = Value
            End Set
        End Property
        ''' <summary>
        ''' Assigning the Boolean True to the String field stores "True".
        ''' </summary>
        Public Sub New()
            myNetworkFaxError = True
        End Sub
        Public Function Copy() As CNetworkFaxReport
            Dim objInfo As New CNetworkFaxReport
            With objInfo
                .NetworkFaxError = NetworkFaxError
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Ordinal comparison, so "true" and "True" differ. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxReport) As Boolean
            With objInfo
                If Not NetworkFaxError.Equals(.NetworkFaxError) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Converts with VB's rules: "True" or "False" in any case, or a number where zero gives
        ''' False. Other text raises InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsNetworkFaxError() As Boolean
            Get
                Return myNetworkFaxError
            End Get
            Set(ByVal Value As Boolean)
                myNetworkFaxError = Value
            End Set
        End Property
    End Class
End Namespace
