Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports sy = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports tmpNum = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace V20toV53.Common
    ''' <summary>
    ''' Temp class convert from V20 to V53
    ''' It doen't has code copied from V20 to V53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' Maps an edit flag from the V20 enum to the V53 enum, which is imported here as sy.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As sy.EEditFlag

        End Function
    End Class
End Namespace
