Option Explicit On
Option Strict On

Namespace V52toV63.Common
''' <summary>
''' Helpers shared by the V52 to V63 conversions.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' Maps each V52 edit flag to the V63 flag of the same name. A value not listed falls through,
    ''' and the function then returns the V63 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modify
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ChangeModel
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.ChangeModel
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Copy
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Copy
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Move
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Move
        End Select

    End Function

End Class
End Namespace
