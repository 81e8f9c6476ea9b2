Imports System
Namespace V40toV511s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V40 edit flag to the V511s flag of the same name. A value outside these seven
        ''' cases falls through and returns the default value of the V511s enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eNothing
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eNothing
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eCreate
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eCreate
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eUpdate
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eUpdate
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eDelete
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eDelete
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eRefer
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eRefer
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eCopy
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eCopy
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.eValidate
                    Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eValidate
            End Select

        End Function
        ''' <summary>
        ''' Empty text or Nothing gives False, because VB compares Nothing as equal to "". Otherwise
        ''' CBool accepts "True" or "False" in any letter case, or a number, where 0 gives False.
        ''' Any other text throws InvalidCastException.
        ''' </summary>
        Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function

    End Class

End Namespace
