' Holds conversion helpers shared by the V345-to-V422 converters; its one method translates an
' edit-state flag between the two versions' enums.
Namespace V345toV422.Common
    ''' <summary>
	''' about cCommon.
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

        '20111201 Add Start
        '--------------------------------------------------------------
        '機能：GetEditFlag変換処理
        '引数：EditFlagt
        '戻値：EditFlagt
        '備考：
        '--------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) _
                                    As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
            Dim objResultEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V345 flags is matched by name to the V422 member of the same name,
            ' so the result stays correct even if the two enums number their members differently.
            ' A value outside these cases matches nothing, and the method returns the V422 enum's
            ' default value of zero.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' For example, Deleted in gives Deleted out; the numeric value of the source flag is
            ' never copied directly.
            Return objResultEditFlag
        End Function
        '20111201 Add End
    End Class
End Namespace
