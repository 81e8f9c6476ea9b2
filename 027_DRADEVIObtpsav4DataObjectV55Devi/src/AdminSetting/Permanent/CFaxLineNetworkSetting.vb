' Holds a single string setting for how fax line signals are detected, with "Number" and "Time"
' offered as named values. The constructor sets the mode to "Number". Copy and Equals transfer and
' compare that one string.
Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting
#Region "<<Propert>>"

        ''' <summary>
        ''' シグナルテイタクション
        ''' </summary>
        ''' <remarks></remarks>
        Private mySignalDetectionMode As String

#End Region

#Region "<<Const>>"
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

#End Region

#Region "<<Public Property>>"

        Public Property SignalDetectionMode() As String
            Get
                Return Me.mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                Me.mySignalDetectionMode = value
            End Set
        End Property

#End Region

#Region "<<Public Method>>"
        ''' <summary>
        ''' コンストラクタ--シグナルテイタクション
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Defaults to "Number", so a new instance, including the fresh one that Copy starts
            ' from, has a non-Nothing mode for Equals to call on.
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        Public Function Copy() As CFaxLineNetworkSetting
            Dim FaxLine As New CFaxLineNetworkSetting
            With FaxLine
                .SignalDetectionMode = Me.SignalDetectionMode

            End With
            Return FaxLine
        End Function
        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            Dim fax As CFaxLineNetworkSetting = objInfo
            ' Ordinal comparison, so the mode must match the constant's exact case.
            If Not (Me.SignalDetectionMode.Equals(fax.SignalDetectionMode)) Then Return False

            Return True
        End Function

#End Region


    End Class
End Namespace
