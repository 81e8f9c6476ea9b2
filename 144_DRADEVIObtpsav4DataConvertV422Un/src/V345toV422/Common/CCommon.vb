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
            ' Flags are matched by name, not by numeric value, so the two enums may number their
            ' members differently.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Update
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeleteAdd
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DeleteAdd
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.UpdateAdd
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.UpdateAdd
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.UpdateDelete
                    objResultEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.UpdateDelete
            End Select

            ' A value not listed above leaves objResultEditFlag at its default of zero, which is
            ' returned without error.
            Return objResultEditFlag
        End Function
        '20111201 Add End
    End Class
End Namespace
