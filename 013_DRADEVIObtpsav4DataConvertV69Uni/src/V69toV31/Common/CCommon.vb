Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports v3_31 = DRADEVIO.bt.psa.v3.DataObjectV31
Namespace V69toV31.Common
''' <summary>
''' Maps edit flags between the two enum versions.
''' </summary>
Public Class CCommon
    '************************************************************************
    '機能：
    '  EditFlagを設定します。
    '*************************************************************************/
    '' V4.0.3 Add Start
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag


        Dim ef As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag

        ' The mapping goes by member name, not numeric value, so the two enums need not share
        ' numbers.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eAdd
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eAdd
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eNone
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eNone
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eInherit
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eInherit
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eDelete
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eDelete
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eUpdate
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eUpdate
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eConflict
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eConflict
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.eReserve
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.eReserve
            ' Any source value not listed returns ef unassigned, which is the numeric zero value
            ' of the V3.31 enum.
            Case Else
                ' NOP
        End Select

        Return ef
    End Function
    ' V4.0.3 Add End
End Class
End Namespace
