' Stores one network-fax-error flag as text for XML, defaulting to True, and exposes it as a
' Boolean through a property the serializer skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class CNetworkFaxReport

    Public Property NetworkFaxError As String

    <XmlIgnore()> _
    Public Property IsNetworkFaxError() As Boolean
        Get
            ' CBool accepts "True"/"False" in any case and numeric text, and throws
            ' InvalidCastException on other text.
            Return CBool(Me.NetworkFaxError)
        End Get
        Set(ByVal value As Boolean)
            Me.NetworkFaxError = CStr(value)
        End Set
    End Property

    Public Sub New()
        Me.NetworkFaxError = CStr(True)

    End Sub
    Public Function Copy() As CNetworkFaxReport
        Dim target As New CNetworkFaxReport
        With target

            .NetworkFaxError = Me.NetworkFaxError

        End With
        Return target
    End Function
    ''' <summary>
    ''' Compares the raw text, so "true" and "True" differ here though both read as True.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxReport) As Boolean
        With objInfo

            If Not Me.NetworkFaxError.Equals(.NetworkFaxError) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
