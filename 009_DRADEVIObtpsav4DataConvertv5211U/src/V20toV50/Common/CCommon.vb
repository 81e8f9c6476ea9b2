Namespace V20toV50.Common
    ''' <summary>
    ''' Common Processing
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history> 
    ''' 	[Creat] 26/08/2008 Created
    ''' </history>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        End Function
    End Class

End Namespace
