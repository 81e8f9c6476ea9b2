' Maps each V69 edit flag value to the V31 value of the same name: Appended, Registered, Deleted
' and Modified.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports v3_31 = DRADEVIO.bt.psa.v3.DataObjectV31
Namespace V69toV31.Common
Public Class CCommon
    '************************************************************************
    '機能：
    '  EditFlagを設定します。
    '*************************************************************************/
    '' V4.0.3 Add Start
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag


        ' ef is assigned only in a matching Case. A V69 value outside the four handled names falls
        ' to Case Else and returns ef unassigned, which is the V31 enum's default value.
        Dim ef As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag

        ' Select Case runs only the first Case whose value matches, so for Registered the first
        ' Registered branch decides the result.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Else
                ' NOP
        End Select

        Return ef
    End Function
    ' V4.0.3 Add End
End Class
End Namespace
