Namespace V401toV50.Common
    '*********************************************
    '*   Convert V401 Object to Convert V50 Object 
    '*********************************************
    Public Class CCommon

#Region "CONVERT ENUM FROM V401 TO V50"
        ''' <summary>
        ''' Get Edit Flag
        ''' </summary>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V401 flag to the V50 flag of the same name, so the result does not rely on
            ' the two enums sharing numeric values. A flag added to the V401 enum needs its own
            ' case here.
            Dim eEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Edit
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Nochange
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Nochange
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Edit_Nochange
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit_Nochange
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Clear
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Clear
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.EditDelete
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditDelete
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DeleteClear
                    eEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DeleteClear
            End Select

            Return eEditFlag

        End Function

#End Region

    End Class

End Namespace
