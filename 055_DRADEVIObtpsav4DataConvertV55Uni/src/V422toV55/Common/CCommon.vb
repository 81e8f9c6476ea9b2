' Translates edit flags from the V422 enum type to the V55 enum type of the device data.
Imports DO55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DO422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device

Namespace V422toV55.Common
    ''' <summary>
    ''' コモンデータ処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon


        ''' <summary>
        ''' Maps each of the seven V422 edit flags to the V55 member of the same name through
        ''' explicit cases rather than a numeric cast, so the mapping holds even if the two enums
        ''' assign different underlying values. Adding a flag to either enum needs a matching case
        ''' here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DO422.Common.CEnumDefine.EEditFlag) As DO55.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DO422.Common.CEnumDefine.EEditFlag.Modified
                    Return DO55.Common.CEnumDefine.EEditFlag.Modified
                Case DO422.Common.CEnumDefine.EEditFlag.Appended
                    Return DO55.Common.CEnumDefine.EEditFlag.Appended
                Case DO422.Common.CEnumDefine.EEditFlag.Deleted
                    Return DO55.Common.CEnumDefine.EEditFlag.Deleted
                Case DO422.Common.CEnumDefine.EEditFlag.Registered
                    Return DO55.Common.CEnumDefine.EEditFlag.Registered
                Case DO422.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DO55.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DO422.Common.CEnumDefine.EEditFlag.OnError
                    Return DO55.Common.CEnumDefine.EEditFlag.OnError
                Case DO422.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DO55.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
