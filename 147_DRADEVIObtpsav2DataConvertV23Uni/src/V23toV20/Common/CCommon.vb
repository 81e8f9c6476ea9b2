Namespace V23toV20.Common
    ''' <summary>
    ''' クラス名       :CCommon
    ''' クラス概要     :共通の変換処理を示すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 変換処理 EditFlag（V23->V20）
        ''' </summary>
        ''' <param name="objEditFlag">EditFlagV23</param>
        ''' <returns>EditFlagV20</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
                                            As DataObject.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by name, not by numeric value, so the two enums need not share
            ' numbers. A value outside these seven leaves the Select with no Return, and the
            ' function yields the enum's default, zero.
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.BLANK
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.BLANK
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Use
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Use
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Create
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Lock
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Lock
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UnLock
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.UnLock
            End Select

        End Function

    End Class
End Namespace
