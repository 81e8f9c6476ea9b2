' Declares a shared function that takes a 2.0 edit flag and returns a 3.0 edit flag.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V20toV30.Common
    ''' <summary>
    ''' 共有変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' Returns Nothing, which for an enum return type is its default value, whatever flag
            ' is passed in.
            Return Nothing
        End Function
    End Class
End Namespace
