' Maps a V23 edit flag to the V20 edit flag with the same member name, one Select case per member.
' CTrack.ConvertItem calls it to set the flag on every converted track.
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
            ' Matching is by member name, not by numeric value, so the result is right even if the
            ' two enums number their members differently. For a value outside these seven cases,
            ' no Return runs, and the function yields the V20 enum's default value, as VB does for
            ' any function that ends without returning.
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
