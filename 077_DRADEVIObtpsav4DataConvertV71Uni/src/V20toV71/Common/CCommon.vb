' Declares a shared mapping from the v2 edit flag enumeration to its V71 counterpart.
Namespace V20toV71.Common

    ''' <summary>
    ''' CCommon の概要の説明です
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            'Not implement
        End Function

    End Class


End Namespace
