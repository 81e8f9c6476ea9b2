Imports System
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V50toV511s.Common
    ''' <summary>
    ''' Common Data Convert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Get Edit Flag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V50.CEnumDefine.EEditFlag) As V511s.CEnumDefine.EEditFlag
            ' Values are mapped by member name, not by number, so the two enums need not share
            ' numeric values. A value not listed falls out of the Select, and the function then
            ' returns the enum's default, its zero value.
            Select Case objEditFlag
                Case V50.CEnumDefine.EEditFlag.Ignore
                    Return V511s.CEnumDefine.EEditFlag.Ignore
                Case V50.CEnumDefine.EEditFlag.Add
                    Return V511s.CEnumDefine.EEditFlag.Add
                Case V50.CEnumDefine.EEditFlag.None
                    Return V511s.CEnumDefine.EEditFlag.None
                Case V50.CEnumDefine.EEditFlag.Update
                    Return V511s.CEnumDefine.EEditFlag.Update
                Case V50.CEnumDefine.EEditFlag.Delete
                    Return V511s.CEnumDefine.EEditFlag.Delete
                Case V50.CEnumDefine.EEditFlag.ForceDelete
                    Return V511s.CEnumDefine.EEditFlag.ForceDelete
                Case V50.CEnumDefine.EEditFlag.Replace
                    Return V511s.CEnumDefine.EEditFlag.Replace
            End Select
        End Function
    End Class
End Namespace
