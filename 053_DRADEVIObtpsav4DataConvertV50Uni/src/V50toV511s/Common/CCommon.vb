' Maps each V50 edit flag to the V511s edit flag of the same name through a single Select Case in
' GetEditFlag.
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
            ' Seven values are mapped one to one; for example, V50 Deleted gives V511s Deleted. A
            ' value outside these seven matches no Case, so the function ends without a Return and
            ' yields the V511s enum's default value, zero.
            Select Case objEditFlag
                Case V50.CEnumDefine.EEditFlag.Modified
                    Return V511s.CEnumDefine.EEditFlag.Modified
                Case V50.CEnumDefine.EEditFlag.Appended
                    Return V511s.CEnumDefine.EEditFlag.Appended
                Case V50.CEnumDefine.EEditFlag.Deleted
                    Return V511s.CEnumDefine.EEditFlag.Deleted
                Case V50.CEnumDefine.EEditFlag.Registered
                    Return V511s.CEnumDefine.EEditFlag.Registered
                Case V50.CEnumDefine.EEditFlag.NotRegistered
                    Return V511s.CEnumDefine.EEditFlag.NotRegistered
                Case V50.CEnumDefine.EEditFlag.OnError
                    Return V511s.CEnumDefine.EEditFlag.OnError
                Case V50.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V511s.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
