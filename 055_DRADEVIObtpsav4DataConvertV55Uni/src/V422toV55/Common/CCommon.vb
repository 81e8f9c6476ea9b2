Imports DO55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DO422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device

Namespace V422toV55.Common
    ''' <summary>
    ''' コモンデータ処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon


        ''' <summary>
        ''' Maps each V422 edit flag to the V55 member of the same name, so the two enums may number
        ''' their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DO422.Common.CEnumDefine.EEditFlag) As DO55.Common.CEnumDefine.EEditFlag

            ' A value not listed here falls through and returns the V55 enum's zero value,
            ' whichever member that is.
            Select Case objEditFlag
                Case DO422.Common.CEnumDefine.EEditFlag.Create
                    Return DO55.Common.CEnumDefine.EEditFlag.Create
                Case DO422.Common.CEnumDefine.EEditFlag.Default
                    Return DO55.Common.CEnumDefine.EEditFlag.Default
                Case DO422.Common.CEnumDefine.EEditFlag.Delete
                    Return DO55.Common.CEnumDefine.EEditFlag.Delete
                Case DO422.Common.CEnumDefine.EEditFlag.Edit
                    Return DO55.Common.CEnumDefine.EEditFlag.Edit
                Case DO422.Common.CEnumDefine.EEditFlag.UnReadWrite
                    Return DO55.Common.CEnumDefine.EEditFlag.UnReadWrite
                Case DO422.Common.CEnumDefine.EEditFlag.UnRead
                    Return DO55.Common.CEnumDefine.EEditFlag.UnRead
                Case DO422.Common.CEnumDefine.EEditFlag.UnWrite
                    Return DO55.Common.CEnumDefine.EEditFlag.UnWrite
            End Select

        End Function

    End Class
End Namespace
