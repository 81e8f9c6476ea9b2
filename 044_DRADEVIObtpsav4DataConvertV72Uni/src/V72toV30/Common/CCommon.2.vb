Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V72toV30.Common
    ''' <summary>
    ''' Enum mapping helpers shared by the V72-to-V30 converters.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the V30 member of the same name. A value not listed falls through
        ''' without a Return. The function then gives the target enum's zero value instead of
        ''' failing.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Create
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Leave
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Leave
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.SourceUpdate
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SourceUpdate
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.SerialConfliction
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SerialConfliction
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.TotalOrUpdateCountConfliction
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.TotalOrUpdateCountConfliction
            End Select
        End Function
    End Class
End Namespace
