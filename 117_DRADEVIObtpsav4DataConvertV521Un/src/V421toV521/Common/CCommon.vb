' Maps the V4.2.1 edit-flag enumeration to the member of the same name in the V5.2.1 enumeration.
Imports dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports src = DRADEVIO.bt.psa.v4.DataObjectV421.Device

Namespace V421toV521.Common


    Public Class CCommon

        ''' <summary>
        ''' Matches by member name, not numeric value, so the two enums can number their members
        ''' differently. A value outside the seven cases falls past End Select, and the function
        ''' returns the destination enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As src.Common.CEnumDefine.EEditFlag) As dst.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case src.Common.CEnumDefine.EEditFlag.Modified
                    Return dst.Common.CEnumDefine.EEditFlag.Modified
                Case src.Common.CEnumDefine.EEditFlag.Appended
                    Return dst.Common.CEnumDefine.EEditFlag.Appended
                Case src.Common.CEnumDefine.EEditFlag.Deleted
                    Return dst.Common.CEnumDefine.EEditFlag.Deleted
                Case src.Common.CEnumDefine.EEditFlag.Registered
                    Return dst.Common.CEnumDefine.EEditFlag.Registered
                Case src.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return dst.Common.CEnumDefine.EEditFlag.NotRegistered
                Case src.Common.CEnumDefine.EEditFlag.OnError
                    Return dst.Common.CEnumDefine.EEditFlag.OnError
                Case src.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return dst.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


    End Class

End Namespace
