Imports DRADEVIO.bt.psa.v4

Namespace V63toV611.Common
    Public Class CCommon
#Region "Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag"
        ''' <summary>
        ''' Maps each V63 edit flag to the V611 flag of the same name. A value without a matching
        ''' case reaches Case Else, which returns nothing explicitly, so the function yields the
        ''' enum's default value, zero. Add a case here whenever either enum gains a member.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_ADDEDIT
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_ADDEDIT

                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_DELETE
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_DELETE

                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_READONLY
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_READONLY

                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_INVISIBLE
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_INVISIBLE

                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_INVALID
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_INVALID

                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_INVALID_INVISIBLE
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_INVALID_INVISIBLE

                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.C_FLAG_UPLOAD
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.C_FLAG_UPLOAD

                Case Else
            End Select
        End Function
#End Region

    End Class
End Namespace
