' Maps a V67 edit flag to the V41 edit flag of the same name.
Imports EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlag41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

Namespace V67toV41.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag41

            Dim objEditFlag41 As EEditFlag41
            ' Appended, Deleted, Registered and Modified map to their V41 namesakes. Any other V67
            ' value matches no case and returns the default value of the V41 enum.
            Select Case objEditFlag
                Case EEditFlag.Appended
                    objEditFlag41 = EEditFlag41.Appended
                Case EEditFlag.Deleted
                    objEditFlag41 = EEditFlag41.Deleted
                Case EEditFlag.Registered
                    objEditFlag41 = EEditFlag41.Registered
                Case EEditFlag.Modified
                    objEditFlag41 = EEditFlag41.Modified
                Case EEditFlag.Modified
                    objEditFlag41 = EEditFlag41.Modified
                Case EEditFlag.Modified
                    objEditFlag41 = EEditFlag41.Modified
                Case EEditFlag.Modified
                    objEditFlag41 = EEditFlag41.Modified
            End Select

            Return objEditFlag41
        End Function

    End Class
End Namespace
