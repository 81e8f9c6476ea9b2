Namespace V53toV66.Common
Public Class CCommon

    ''' <summary>
    ''' Mapping Edit Flag
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        Dim objEditFlagRet As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' A member added to either enum needs a matching Case here.
        Select Case objEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Addition
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Addition
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UpdateAll
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateAll
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UpdateEnableOnly
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateEnableOnly
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UpdateIconOnly
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateIconOnly
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UpdateNameOnly
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateNameOnly
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UpdateNotOverwriteIfExists
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateNotOverwriteIfExists
        End Select


        ' A value not listed above falls through to here. It returns the zero value of the V66
        ' enum and raises no exception.
        Return objEditFlagRet
    End Function

End Class
End Namespace
