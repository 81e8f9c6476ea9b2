Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DevObjCommonV6 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace V50toV61.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V50 edit flag to the V61 flag of the same name. A value not listed here falls
        ''' out of the Select, and the function then returns the zero value of the V61 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DevObjCommonV6.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Added
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Added
                Case CEnumDefine.EEditFlag.Same
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Same
                Case CEnumDefine.EEditFlag.Deleted
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Updated
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Updated
                Case CEnumDefine.EEditFlag.AddUpdateReplace
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.AddUpdateReplace
                Case CEnumDefine.EEditFlag.Refresh
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Refresh
                Case CEnumDefine.EEditFlag.AddUpdate
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.AddUpdate
            End Select
        End Function

    End Class

End Namespace
