Imports DRADEVIO.bt.psa.v3.DataConvertEmPPh10.UnityToEmP.V30toEmPPh10.UserAuth

Namespace UnityToEmP.V30toEmPPh10.Common

    ''' <summary>
    ''' 共通Utilityクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集状況設定
        ''' </summary>
        ''' <param name="src"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag

            ' dst has no initial value, so a source flag that matches no Case below returns the
            ' enum's default (zero) member instead of failing.
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag
            ' The mapping goes member to member by the same name. A member added to the source
            ' enum needs its own Case here, or it converts silently to the default.
            Select Case src
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ADD
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NONE
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NOTOPERATION
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.NOTOPERATION
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.FROMNONUSABLE
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.FROMNONUSABLE
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NONUSABLE
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.NONUSABLE
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.DELETE
            End Select
            ' Both the user and track converters call this, so a change here affects both kinds of
            ' entry.
            Return dst

        End Function

    End Class

End Namespace
