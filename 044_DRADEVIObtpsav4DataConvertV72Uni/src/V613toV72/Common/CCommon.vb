' Maps a V613 edit flag to the V72 edit flag of the same name.
Imports v72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports v613Common = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace V613toV72.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v613Common.EEditFlag) As v72Common.EEditFlag
            Dim objRet As v72Common.EEditFlag

            ' Each of the seven listed V613 values returns its V72 namesake. objRet is never
            ' assigned, so any other value falls through to the V72 enum's default value.
            Select Case objEditFlag
                Case v613Common.EEditFlag.Modified
                    Return v72Common.EEditFlag.Modified
                Case v613Common.EEditFlag.Appended
                    Return v72Common.EEditFlag.Appended
                Case v613Common.EEditFlag.Deleted
                    Return v72Common.EEditFlag.Deleted
                Case v613Common.EEditFlag.Registered
                    Return v72Common.EEditFlag.Registered
                Case v613Common.EEditFlag.NotRegistered
                    Return v72Common.EEditFlag.NotRegistered
                Case v613Common.EEditFlag.OnError
                    Return v72Common.EEditFlag.OnError
                Case v613Common.EEditFlag.OnErrorDuplicate
                    Return v72Common.EEditFlag.OnErrorDuplicate
            End Select
            Return objRet
        End Function

    End Class
End Namespace
