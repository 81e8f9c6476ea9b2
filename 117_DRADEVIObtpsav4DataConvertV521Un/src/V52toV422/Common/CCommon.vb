Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace V52toV422.Common
    ''' <summary>
    ''' 変換元CCommonクラスより、
    ''' 変換先CCommonクラスへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' @Create 2011/02/15
    ''' @Update
    ''' </summary>
    ''' <remarks>
    ''' 変換元CCommonクラスより、
    ''' 変換先CCommonクラスへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' </remarks>
    Public Class CCommon
        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>5.3に追加</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Maps each listed edit flag to the same member. A value outside the listed cases
            ' matches nothing, so the enum's zero value, the default of objEdtFlag, is returned
            ' instead.
            Dim objEdtFlag As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.EDIT_NONE
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_NONE
                Case CEnumDefine.EEditFlag.EDIT_ADD
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_ADD
                Case CEnumDefine.EEditFlag.EDIT_UPD
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_UPD
                Case CEnumDefine.EEditFlag.EDIT_DEL
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_DEL
                Case CEnumDefine.EEditFlag.EDIT_GETNEW
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_GETNEW
                Case CEnumDefine.EEditFlag.EDIT_SETNEW
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_SETNEW
                Case CEnumDefine.EEditFlag.EDIT_USERLISTSET
                    objEdtFlag = CEnumDefine.EEditFlag.EDIT_USERLISTSET
            End Select

            Return objEdtFlag
        End Function
    End Class

End Namespace
