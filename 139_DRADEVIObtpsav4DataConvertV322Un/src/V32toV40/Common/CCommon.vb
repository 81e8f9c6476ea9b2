' Forwards two shared helpers to the same-named DataConvertV40 class: the V32 to V40 edit flag
' mapping and the string to Boolean change.
Option Explicit On

Namespace V32toV40.Common
    Public Class CCommon
        ''' <summary>convert from Common.CEnumDefine.EEditFlag(V32) to Common.CEnumDefine.EEditFlag(V40)</summary>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>change string to boolean</summary>
        ''' <param name="strParam">parameter need change</param>
        ''' <returns>return change result</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Any rule for strings that are not a Boolean value lies in the library method, since
            ' this one passes strParam on untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(strParam)
        End Function
    End Class
End Namespace
