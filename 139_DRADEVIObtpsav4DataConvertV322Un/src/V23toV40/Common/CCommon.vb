Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V23toV40.Common
    ''' <summary>
    ''' Forwards the shared V23-to-V40 helpers to v4.DataConvertV40. No mapping or parsing is done
    ''' in this class.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Edit Flag To V30
        ''' </summary>
        ''' <param name="objEditFlag">V20 Edit Flag</param>
        ''' <returns>V30 Edit Flag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' The enum translation table lives in the V40 converter. Edit flag values are mapped
            ' there.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>
        ''' 1 or 0 change to boolean.
        ''' </summary>
        ''' <param name="strParam">1 or 0</param>
        ''' <returns>change result from param.</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' The name ChengeBoolean matches the delegated method and is part of the public
            ' surface.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.Common.CCommon.ChengeBoolean(strParam)
        End Function
    End Class
End Namespace
