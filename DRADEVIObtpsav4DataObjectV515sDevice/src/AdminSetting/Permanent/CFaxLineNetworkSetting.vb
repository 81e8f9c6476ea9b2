' Holds one signal detection mode string, defaulting to "Number" with "Time" as the other named
' value, and supports copying and comparing that string.
Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting

#Region "Const Field"
        ''' <summary>
        ''' Only these two values are named, but the setter accepts any string, including Nothing.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region

#Region "Member"
        Private mySignalDetectionMode As String
#End Region

#Region "Property"
        Public Property SignalDetectionMode() As String
            Get
                Return (mySignalDetectionMode)
            End Get
            Set(ByVal _Value As String)
                mySignalDetectionMode = _Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Sub New()
            ' The constructor sets the default, so the fresh instance in Copy starts at "Number"
            ' before the source value replaces it.
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        Public Function Copy() As CFaxLineNetworkSetting
            Dim obj As New CFaxLineNetworkSetting

            With obj
                .SignalDetectionMode = Me.SignalDetectionMode
            End With

            Return (obj)
        End Function

        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. This side must not hold Nothing,
                ' and objInfo must not be Nothing.
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
