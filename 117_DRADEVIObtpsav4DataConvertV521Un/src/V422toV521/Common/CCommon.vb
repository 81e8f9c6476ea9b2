' Maps a V422 edit flag to the V521 enum member of the same name, with one Case per member:
' Modified, Appended, Deleted, Registered, NotRegistered, OnError and OnErrorDuplicate. The
' mapping goes by member name, not by numeric value, so it holds even if the two enums number
' their members differently.
Namespace V422toV521.Common
    '''**************************************************************************************************
    '''   Project     :  BT-PSA-Device
    '''   Description :  V422 - V521 データ変換時の共通処理
    '''
    ''' </summary>
    ''' <remarks></remarks>
    '''**************************************************************************************************
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim ReturnEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                    ReturnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                ' A V422 value outside these seven Cases leaves ReturnEditFlag unassigned. The
                ' function then returns the default value of the V521 enum type, 0, and raises no
                ' error.
                Case Else

            End Select

            Return ReturnEditFlag
        End Function

    End Class

End Namespace
