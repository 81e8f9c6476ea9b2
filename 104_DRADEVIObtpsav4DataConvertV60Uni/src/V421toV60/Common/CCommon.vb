Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V421toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' Common内のEditFlagタイプを変換する
        ''' </summary>
        ''' <param name="objEditFlag">V421.Device.Common.CEnumDefine.EEditFlag</param>
        ''' <returns>V60.Device.Common.CEnumDefine.EEditFlag</returns>
        ''' <remarks>なければ、デフォルト値Noneを返す</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Maps by enum member name, not by numeric value, so the two versions may number their
            ' members differently.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Confirmed
                    Return CEnumDefine.EEditFlag.Confirmed
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Regist
                    Return CEnumDefine.EEditFlag.Regist
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Overwrite
                    Return CEnumDefine.EEditFlag.Overwrite
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Default
                    Return CEnumDefine.EEditFlag.Default

                ' Any value outside the listed members, such as an undefined integer cast to the
                ' enum, falls back to None instead of raising an error.
                Case Else
                    Return CEnumDefine.EEditFlag.None
            End Select

        End Function

    End Class
End Namespace
