' Holds the fax line's signal detection mode as text, with two named values and "Number" as the
' default set by the constructor. Copy and Equals carry that single field.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting

#Region "メンバー"
        Private mySignalDetectionMode As String


#End Region

#Region "Public"

#Region "定数"

        ''' <summary>
        ''' The setter does not limit the field to these two values; any string, including Nothing,
        ''' is kept as given.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

#End Region

#Region "Property"

        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal Value As String)
                mySignalDetectionMode = Value
            End Set
        End Property
#End Region

#End Region

#Region "コンストラクタ"

        Public Sub New()
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

#End Region

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CFaxLineNetworkSetting
            ' The constructor first sets "Number", and the next line immediately overwrites it
            ' with this object's mode.
            Dim objInfo As New CFaxLineNetworkSetting
            With objInfo
                .SignalDetectionMode = Me.SignalDetectionMode

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            With objInfo
                ' The comparison is ordinal and case-sensitive. objInfo must not be Nothing, and
                ' this object's mode must not have been set to Nothing.
                If Not Me.SignalDetectionMode.Equals(.SignalDetectionMode) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
