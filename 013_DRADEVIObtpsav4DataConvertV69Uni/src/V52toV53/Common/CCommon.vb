Namespace V52toV53.Common
''' <summary>
''' CCommon
''' </summary>
''' <remarks></remarks>
Public Class CCommon

#Region "Constructor"

#End Region

#Region "Static"

    ''' <summary>
    ''' EditFlag
    ''' </summary>
    ''' <param name="objEditFlag">EditFlag</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each V52 flag maps to the V53 member of the same name. A value not listed here leaves
        ' the Select without a Return, so the function yields the V53 enum's zero value, whichever
        ' member that is.
        Select Case objEditFlag

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Busy

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Busy

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NonEntry

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NonEntry

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Update

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Delete

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Init

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Init

            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Read

                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Read

        End Select

    End Function

#End Region

End Class
End Namespace
