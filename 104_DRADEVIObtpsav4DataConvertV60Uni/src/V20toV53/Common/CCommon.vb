Option Explicit On
Option Strict On

Imports DRADEVIO.BT.PSA.v4

Namespace V20toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlag(Not Use)
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As BT.PSA.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As BT.PSA.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' The local is never assigned, so the caller gets the enum type's default value
            ' whatever objEditFlag holds.
            Dim eEditFlag As BT.PSA.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Return (eEditFlag)
        End Function

    End Class
End Namespace
