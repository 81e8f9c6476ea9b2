Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.Common
    ''' <summary>
    ''' V4.0.1 ==> V3.2.2
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Nothing for an enum is its zero value. An input flag that matches no Case therefore
            ' returns the V322 enum's zero value instead of raising an error.
            Dim objRet As DataObjectV322.Device.Common.CEnumDefine.EEditFlag = Nothing
            ' Flags are mapped by name, not by number, so the two enums may number the same flag
            ' differently.
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.EDITED
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EDITED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NONE
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ADDED
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ADDED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DELETED
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.MOVED
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.MOVED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.COPIED
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.COPIED
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ERRORED
                    objRet = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ERRORED
            End Select
            Return objRet
        End Function
    End Class
End Namespace
