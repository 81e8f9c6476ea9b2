Namespace V20toV53.Common
    Public Class CCommon


        ''' <summary>
        ''' Get Edit Flag Collect DB
        ''' </summary>
        ''' <param name="objEditFlag">Edit Flag Device</param>
        ''' <returns>Edit Flag Collect DB</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Return Nothing
        End Function



    End Class
End Namespace
