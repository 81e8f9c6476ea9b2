Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V63toV42.Common

    ''' <summary>
    '''     共通処理(Commonオブジェクト)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        '''     編集情報変換処理
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>編集フラグ</returns>
        ''' <remarks>
        '''     用途：編集情報変換処理
        ''' </remarks>
        Public Overloads Shared Function GetEditFlag(objEditFlag As bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Maps each edit flag to the one of the same name. A value outside these seven cases
            ' falls through and the function returns the enum's zero value, so a newly added flag
            ' needs a case here.
            Select Case objEditFlag
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eAdd
                    Return CEnumDefine.EEditFlag.eAdd
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eDelete
                    Return CEnumDefine.EEditFlag.eDelete
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eDisplay
                    Return CEnumDefine.EEditFlag.eDisplay
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eEditing
                    Return CEnumDefine.EEditFlag.eEditing
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eEditLock
                    Return CEnumDefine.EEditFlag.eEditLock
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eEditUnlock
                    Return CEnumDefine.EEditFlag.eEditUnlock
                Case bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.eNone
                    Return CEnumDefine.EEditFlag.eNone
            End Select
        End Function

    End Class
End Namespace
