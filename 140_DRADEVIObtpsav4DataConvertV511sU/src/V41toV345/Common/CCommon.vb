Namespace V41toV345.Common

    ''' <summary>
    ''' 共通データをConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EEditFlagのCConvert（V4.1 to V3.4.5）
        ''' </summary>
        ''' <param name="objEditFlag">変換元データ</param>
        ''' <returns>Convert後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the default value of the V3.4.5 enum, which is what comes back for any 4.1
            ' flag not listed below.
            Dim myEEditFlagV105 As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Each 4.1 flag maps to the 3.4.5 flag of the same name. A flag added to the 4.1 enum
            ' needs its own Case here.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.eAdded
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.eAdded

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.eNone
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.eNone

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.eUpdated
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.eUpdated

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.eDeletedInTheFuture
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.eDeletedInTheFuture

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.eDeletedInTheFutureAdded
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.eDeletedInTheFutureAdded

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ePhysicalDeleted
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ePhysicalDeleted

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ePhysicalDeletedAdded
                    myEEditFlagV105 = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ePhysicalDeletedAdded

            End Select


            ' No exception is raised for an unmapped flag; the caller gets the default value
            ' instead.
            Return myEEditFlagV105
        End Function
    End Class
End Namespace
