' Holds the custom pattern settings for authentication: a selection, separate copy and scan
' pattern settings, and an every-user flag stored as "On" or "Off". Copy and Equals work through
' the same four members, delegating to each member's own Copy or Equals. IsEveryUserPatternEnable
' gives a Boolean view of the flag that XML serialization skips.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter

Namespace UserAuth
    Public Class CAuthCustomPatternSetting

#Region "定数"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region


        ''' <summary>
        ''' XmlElement writes and reads this property under the element name Select instead of
        ''' SelectData.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Select")> _
        Public Property SelectData As CPatternSettingSelect

        <Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern As CCustomPatternSetting

        <Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern As CCustomPatternSetting

        Public Property EveryUserPatternEnable As String

        ''' <summary>
        ''' All three members are created here because Copy and Equals call them directly, and the
        ''' flag starts as "Off".
        ''' </summary>
        Public Sub New()
            SelectData = New CPatternSettingSelect
            CopyCustomPattern = New CCustomPatternSetting
            ScanCustomPattern = New CCustomPatternSetting
            EveryUserPatternEnable = COMMON_OFF
        End Sub

        Public Function Copy() As CAuthCustomPatternSetting
            Dim obj As CAuthCustomPatternSetting = New CAuthCustomPatternSetting
            obj.SelectData = Me.SelectData.Copy
            obj.CopyCustomPattern = Me.CopyCustomPattern.Copy
            obj.ScanCustomPattern = Me.ScanCustomPattern.Copy
            obj.EveryUserPatternEnable = Me.EveryUserPatternEnable

            Return obj
        End Function

        ''' <summary>
        ''' Overloads adds this typed comparison beside Object.Equals rather than overriding it, so
        ''' code that calls Object.Equals still compares references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            If Not SelectData.Equals(objInfo.SelectData) Then Return False
            If Not CopyCustomPattern.Equals(objInfo.CopyCustomPattern) Then Return False
            If Not ScanCustomPattern.Equals(objInfo.ScanCustomPattern) Then Return False
            If Not EveryUserPatternEnable.Equals(objInfo.EveryUserPatternEnable) Then Return False
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEveryUserPatternEnable As Boolean
            Get
                ' Any value other than "On", including Nothing, reads as False. Unlike
                ' CAuthCapability.IsMiddleServerUse, reading does not rewrite the stored string.
                If Me.EveryUserPatternEnable = COMMON_ON Then Return True
                Return False
            End Get
            Set(value As Boolean)
                If value Then
                    Me.EveryUserPatternEnable = COMMON_ON
                Else
                    Me.EveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
