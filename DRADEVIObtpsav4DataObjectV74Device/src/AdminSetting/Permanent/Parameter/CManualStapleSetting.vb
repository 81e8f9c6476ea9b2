Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Manual staple setting of the power settings (CPower.ManualStapleSetting): whether manual
    ''' stapling takes priority over the sleep modes (On | Off) and the staple start time, as the
    ''' V74 SdkLib sends them with the power setting. No version holds the class; its fields are
    ''' those the SdkLib reads.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CManualStapleSetting

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property ManualStaplePriority() As String = COMMON_OFF
        Public Property StapleStartTime() As String = ""

        ''' <summary>
        ''' ManualStaplePriority as a flag: only "On" reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsManualStaplePriority() As Boolean
            Get
                Return COMMON_ON.Equals(ManualStaplePriority)
            End Get
            Set(ByVal value As Boolean)
                ManualStaplePriority = If(value, COMMON_ON, COMMON_OFF)
            End Set
        End Property

        Public Function Copy() As CManualStapleSetting
            Return New CManualStapleSetting With {.ManualStaplePriority = ManualStaplePriority, _
                                                  .StapleStartTime = StapleStartTime}
        End Function

        Public Overloads Function Equals(ByVal objInfo As CManualStapleSetting) As Boolean
            Return objInfo IsNot Nothing AndAlso String.Equals(ManualStaplePriority, objInfo.ManualStaplePriority) _
                AndAlso String.Equals(StapleStartTime, objInfo.StapleStartTime)
        End Function

    End Class

End Namespace
