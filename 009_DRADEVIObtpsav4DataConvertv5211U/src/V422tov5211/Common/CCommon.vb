' Maps an edit-state flag from the v422 enumeration to the member of the same name in the v5211
' enumeration. Matching by name rather than by number lets the two enumerations use different
' underlying values.
Option Explicit On
Option Strict On

Imports Object_v422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports Object_v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V422tov5211.Common

Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed flags maps to its namesake, so adding a member to either
    ''' enumeration needs a matching Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As Object_v422.Device.Common.CEnumDefine.EEditFlag) As Object_v5211.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Object_v422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Object_v5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                '<<<<<<<2017/12/01 BugTracker #17895
        End Select
    End Function

End Class

End Namespace
