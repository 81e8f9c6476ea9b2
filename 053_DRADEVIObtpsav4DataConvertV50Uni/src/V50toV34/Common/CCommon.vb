Imports DV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V50toV34.Common
Public Class CCommon


    ''' <summary>
    ''' 編集フラグ取得処理
    ''' </summary>
    ''' <param name="objEditFlag">V50版</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DV50.Device.Common.CEnumDefine.EEditFlag) As DV34.Device.Common.CEnumDefine.EEditFlag
        ' Each V50 value maps to the V34 value of the same name. A V50 value not listed leaves
        ' this variable at the enum's default (0), and no error is raised.
        Dim strEditFlag As DV34.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DV50.Device.Common.CEnumDefine.EEditFlag.All
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.All
            Case DV50.Device.Common.CEnumDefine.EEditFlag.BlackOnly
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.BlackOnly
            Case DV50.Device.Common.CEnumDefine.EEditFlag.None
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.None
            Case DV50.Device.Common.CEnumDefine.EEditFlag.Off
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.Off
            Case DV50.Device.Common.CEnumDefine.EEditFlag.On
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.On
            Case DV50.Device.Common.CEnumDefine.EEditFlag.OnRegistrationAndStartSetting
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.OnRegistrationAndStartSetting
            Case DV50.Device.Common.CEnumDefine.EEditFlag.OnRegistrationSetting
                strEditFlag = DV34.Device.Common.CEnumDefine.EEditFlag.OnRegistrationSetting
        End Select

        Return strEditFlag
    End Function

End Class
End Namespace
