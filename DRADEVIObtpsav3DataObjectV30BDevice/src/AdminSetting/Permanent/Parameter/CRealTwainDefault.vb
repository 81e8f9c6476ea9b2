' Wraps a single panel lock time-out value, stored as a string rather than a number, for XML
' serialization under the XmlType namespace with Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRealTwainDefault
        Private myPanelLockTimeOut As String = ""

        Public Property PanelLockTimeOut() As String
            Set(ByVal Value As String)
                myPanelLockTimeOut = Value
            End Set
            Get
                Return myPanelLockTimeOut
            End Get
        End Property

        Public Function Copy() As CRealTwainDefault
            Dim objInfoCopy As New CRealTwainDefault
            With objInfoCopy
                .PanelLockTimeOut = PanelLockTimeOut
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares the string text, so "30" and "030" are unequal even though both would parse to
        ''' the same number. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRealTwainDefault) As Boolean
            With objInfo
                If Not PanelLockTimeOut.Equals(.PanelLockTimeOut) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
