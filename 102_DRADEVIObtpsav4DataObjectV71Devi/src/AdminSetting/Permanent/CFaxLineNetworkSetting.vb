' Holds one fax line option, a signal detection mode stored as text, with copy and exact string
' comparison.
Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting

#Region " Const "
        ''' <summary>
        ''' These are the named mode values, but the setter does not restrict the field to them.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region

#Region " Public Member Variables "

        Private mySignalDetectionMode As String

#End Region

#Region "Public Members Functions"

        Public Sub New()
            ' This goes through the property setter rather than the field, so a new instance
            ' starts in "Number" mode.
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        Public Function Copy() As CFaxLineNetworkSetting
            Dim objCopy As New CFaxLineNetworkSetting
            objCopy.SignalDetectionMode = Me.SignalDetectionMode
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            With objInfo
                ' The comparison is case-sensitive: "number" does not equal "Number".
                If Not Me.SignalDetectionMode.Equals(.SignalDetectionMode) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Public Property "

        Public Property SignalDetectionMode() As String
            Get
                Return Me.mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                Me.mySignalDetectionMode = value
            End Set
        End Property

#End Region

    End Class
End Namespace
