' Wraps one CTextPrintInfo and gives the wrapper Copy and Equals methods that hand off to that
' object's own Copy and Equals. The XmlType attribute places the type in its own XML namespace for
' XmlSerializer.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")>
    Public Class CForcedPrintInSending
        Private myTextPrintInfo As CTextPrintInfo

        Public Property TextPrintInfo() As CTextPrintInfo
            Get
                Return myTextPrintInfo
            End Get
            Set(ByVal value As CTextPrintInfo)
                myTextPrintInfo = value
            End Set
        End Property

        Public Sub New()
            ' Copy and Equals dereference TextPrintInfo, so it must stay non-Nothing; the
            ' constructor ensures that for a fresh instance.
            myTextPrintInfo = New CTextPrintInfo
        End Sub

        Public Function Copy() As CForcedPrintInSending
            Dim returnValue As New CForcedPrintInSending

            With returnValue
                .TextPrintInfo = TextPrintInfo.Copy
            End With

            Return returnValue
        End Function

        Public Function Equals(ByVal objInfo As CForcedPrintInSending) As Boolean
            With objInfo
                If TextPrintInfo.Equals(.TextPrintInfo) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
