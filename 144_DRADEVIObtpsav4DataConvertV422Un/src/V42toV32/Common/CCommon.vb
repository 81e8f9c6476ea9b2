Imports DRADEVIO.bt.psa.v3

Namespace V42toV32.Common
    ''' <summary>
    ''' Holds enum mapping shared between the V42 and V32 data objects.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 列挙定数をV3列挙定数に変換する
        ''' </summary>
        ''' <param name="objEditFlag">変換対象</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Starts at the V32 enum's default value of zero. It keeps that value when objEditFlag
            ' matches none of the seven cases, so an unlisted flag returns zero instead of raising
            ' an error.
            Dim objResult As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            '--------------------------------------------------
            'データの変換
            '--------------------------------------------------
            Select Case objEditFlag

                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_nouse
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_nouse
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_no
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_no
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_normal
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_normal
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_low
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_low
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_high
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_high
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_alert
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_alert
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.edt_alert2
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.edt_alert2
            End Select

            '-------------------------------------------------------------------
            '結果を返す
            '-------------------------------------------------------------------
            Return objResult

        End Function

    End Class
End Namespace
