Option Strict On
Option Explicit On
Option Infer Off

Imports v4DObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V54toV74.Common
''' <summary>
''' Maps V54 common enum values to their V74 counterparts.
''' </summary>
Public Class CCommon

#Region "Define of shared method"
    ''' <summary>
    ''' Convert CEditFlag
    ''' </summary>
    ''' <param name="objEditFlag">CEditFlag Object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4DObjectV54.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' objRet starts at the enum's zero value. A V54 flag that matches no case below returns
        ' that value without any error.
        Dim objRet As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' Values are mapped by name, so the numeric values may differ between versions.
        Select Case objEditFlag
            Case v4DObjectV54.CEnumDefine.EEditFlag.ADD_ONLY_PERMISSION_ONLY_ACTIVE_DOMAIN
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD_ONLY_PERMISSION_ONLY_ACTIVE_DOMAIN
            Case v4DObjectV54.CEnumDefine.EEditFlag.ADD_PERMISSION_NO_ACTIVE_DOMAIN_ONLY_INACTIVE_DOMAIN
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD_PERMISSION_NO_ACTIVE_DOMAIN_ONLY_INACTIVE_DOMAIN
            Case v4DObjectV54.CEnumDefine.EEditFlag.ADD_PERMISSION_NOT_COPY_V523_ONLY_INACTIVE_DOMAIN
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD_PERMISSION_NOT_COPY_V523_ONLY_INACTIVE_DOMAIN
            Case v4DObjectV54.CEnumDefine.EEditFlag.ADD_WITH_PERMISSION
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD_WITH_PERMISSION
            Case v4DObjectV54.CEnumDefine.EEditFlag.ADD_WITHOUT_PERMISSION
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD_WITHOUT_PERMISSION
            Case v4DObjectV54.CEnumDefine.EEditFlag.ADD_ONLY_PERMISSION
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD_ONLY_PERMISSION
            Case v4DObjectV54.CEnumDefine.EEditFlag.REPLACE
                objRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.REPLACE
        End Select
        Return objRet
    End Function

#End Region

End Class
End Namespace
