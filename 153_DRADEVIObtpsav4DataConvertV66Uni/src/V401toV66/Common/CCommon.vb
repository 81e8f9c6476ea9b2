Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V401toV66.Common
    ''' <summary>
    ''' 共通データの変換を行うクラス
    ''' </summary>
    Public Class CCommon

#Region "Method"
        ''' <summary>
        ''' Enum EEditFlagの変換を行う共通メソッド
        ''' </summary>
        ''' <param name="objEditFlag">変換元EEditFlag</param>
        ''' <returns>変換先EEditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' Maps each V401 edit flag to the V66 member of the same name. A value not listed here
            ' falls through, and the function returns the default of EEditFlag, which is its zero
            ' value.
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Add
                    Return EEditFlag.E_Add
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Delete
                    Return EEditFlag.E_Delete
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Locked
                    Return EEditFlag.E_Locked
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Modify
                    Return EEditFlag.E_Modify
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Move
                    Return EEditFlag.E_Move
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Normal
                    Return EEditFlag.E_Normal
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.E_Request
                    Return EEditFlag.E_Request
            End Select
        End Function

#End Region

    End Class

End Namespace
