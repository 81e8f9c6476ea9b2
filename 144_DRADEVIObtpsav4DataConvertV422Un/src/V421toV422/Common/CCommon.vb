' Translates the V421 edit flag enum into the V422 enum, member by member.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV422.Common
Public Class CCommon

    '***********************************************
    ''' <summary>
    ''' EditFlag
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    '***********************************************
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        Dim retEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven V421 members is matched by name to the V422 member of the same name,
        ' so the result does not depend on the two enums sharing numbers; Appended, for example,
        ' becomes V422 Appended whatever value each version gives it.
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' A value outside the seven cases leaves retEditFlag at its default, so the V422 enum's
        ' zero value is returned.
        Return retEditFlag

    End Function

End Class
End Namespace
