' Translates a V5211 edit flag into the V40 edit flag of the same name, with one Case for each of
' the seven listed flags.
Imports DO_40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DO_5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace v5211toV40.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DO_5211.Common.CEnumDefine.EEditFlag) As DO_40.Common.CEnumDefine.EEditFlag
        ' A value matching none of the cases falls out of the Select without a Return. The
        ' function then yields the V40 enum's default zero value instead of failing.
        Select Case objEditFlag
            Case DO_5211.Common.CEnumDefine.EEditFlag.Modified
                Return DO_40.Common.CEnumDefine.EEditFlag.Modified
            Case DO_5211.Common.CEnumDefine.EEditFlag.Appended
                Return DO_40.Common.CEnumDefine.EEditFlag.Appended
            Case DO_5211.Common.CEnumDefine.EEditFlag.Deleted
                Return DO_40.Common.CEnumDefine.EEditFlag.Deleted
            Case DO_5211.Common.CEnumDefine.EEditFlag.Registered
                Return DO_40.Common.CEnumDefine.EEditFlag.Registered
            Case DO_5211.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DO_40.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DO_5211.Common.CEnumDefine.EEditFlag.OnError
                Return DO_40.Common.CEnumDefine.EEditFlag.OnError
            Case DO_5211.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DO_40.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
