Namespace V50toV63.Common
    ''' <summary>
    ''' Common クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集状態を返します
        ''' </summary>
        ''' <param name="objEditFlag">編集状態</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' Each V50 edit flag maps to the V63 member of the same name. A value not listed falls
            ' out of the Select, and the function returns the default of the V63 enum, which is
            ' its zero value. A new V50 member is carried over only once a Case is added here.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eAdd
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eAdd
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eDel
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eDel
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eMod
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eMod
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eRep
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eRep
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eStd
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eStd
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eUD1DelUD2Del
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eUD1DelUD2Del
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eUD1DelUD2Upd
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eUD1DelUD2Upd
            End Select
        End Function

    End Class

End Namespace
