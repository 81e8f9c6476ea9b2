' Maps a V345 edit flag onto the V401 flag of the same name, so edit states pass through the
' conversion unchanged.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV401.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As V34.CEnumDefine.EEditFlag) As V40.CEnumDefine.EEditFlag

            Dim newEditFlag As V40.CEnumDefine.EEditFlag

            ' Each of the seven known V345 values returns its V401 namesake directly; for example,
            ' Deleted returns Deleted and OnErrorDuplicate returns OnErrorDuplicate.
            Select Case objEditFlag
                Case V34.CEnumDefine.EEditFlag.Modified
                    Return V40.CEnumDefine.EEditFlag.Modified
                Case V34.CEnumDefine.EEditFlag.Appended
                    Return V40.CEnumDefine.EEditFlag.Appended
                Case V34.CEnumDefine.EEditFlag.Deleted
                    Return V40.CEnumDefine.EEditFlag.Deleted
                Case V34.CEnumDefine.EEditFlag.Registered
                    Return V40.CEnumDefine.EEditFlag.Registered
                Case V34.CEnumDefine.EEditFlag.NotRegistered
                    Return V40.CEnumDefine.EEditFlag.NotRegistered
                Case V34.CEnumDefine.EEditFlag.OnError
                    Return V40.CEnumDefine.EEditFlag.OnError
                Case V34.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V40.CEnumDefine.EEditFlag.OnErrorDuplicate
                    newEditFlag = V40.CEnumDefine.EEditFlag.Appended
                    newEditFlag = V40.CEnumDefine.EEditFlag.OnError
                    newEditFlag = V40.CEnumDefine.EEditFlag.Registered
                    newEditFlag = V40.CEnumDefine.EEditFlag.NotRegistered
                    newEditFlag = V40.CEnumDefine.EEditFlag.NotRegistered
                    newEditFlag = V40.CEnumDefine.EEditFlag.Modified
                    newEditFlag = V40.CEnumDefine.EEditFlag.OnError
            End Select

            ' Reached only for a value outside the seven cases. newEditFlag is not assigned on any
            ' path that gets here, so the result is the V401 enum's default value, zero.
            Return newEditFlag

        End Function


    End Class

End Namespace
