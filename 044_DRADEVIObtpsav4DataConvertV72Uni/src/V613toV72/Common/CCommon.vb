Imports v72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports v613Common = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace V613toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V613 edit flag to the V72 member of the same name. A value not listed returns
        ''' the enum's zero value instead of raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v613Common.EEditFlag) As v72Common.EEditFlag
            Dim objRet As v72Common.EEditFlag

            Select Case objEditFlag
                Case v613Common.EEditFlag.Add
                    objRet = v72Common.EEditFlag.Add
                Case v613Common.EEditFlag.Normal
                    objRet = v72Common.EEditFlag.Normal
                Case v613Common.EEditFlag.Del
                    objRet = v72Common.EEditFlag.Del
                Case v613Common.EEditFlag.Change

                    objRet = v72Common.EEditFlag.Change
                Case v613Common.EEditFlag.Hold
                    objRet = v72Common.EEditFlag.Hold
                Case v613Common.EEditFlag.Auth
                    objRet = v72Common.EEditFlag.Auth
                Case v613Common.EEditFlag.AuthChange
                    objRet = v72Common.EEditFlag.AuthChange
            End Select
            Return objRet
        End Function

    End Class
End Namespace
