Imports DRADEVIO.bt.psa.v4

Namespace V52toV64.Common
''' <summary>
''' Maps each V52 edit flag to the V64 flag of the same name.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' A value not listed below reaches End Select without a Return. The function then yields the
    ''' enum's default value, 0.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.delete
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.delete
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.InitializeWithNoPassword
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.InitializeWithNoPassword
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.InitializeWithPassword
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.InitializeWithPassword
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Select_
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Select_
        End Select
    End Function
End Class
End Namespace
