' Translates a V3.4.5 edit flag into the V3.0 enum through an explicit Select Case rather than a
' numeric cast. Because of this, the result does not depend on the two enums sharing the same
' underlying values.
Imports S = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports D = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V345toV30.Common
    ''' <summary>Support functions of the V3.4.5 to V3.0 direction.</summary>
    Public Class CCommon

        ''' <summary>Maps each V3.4.5 edit flag to the V3.0 member of the same name.</summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As S.CEnumDefine.EEditFlag) As D.CEnumDefine.EEditFlag
            ' Each Case returns at once, so the order of the cases does not matter. A flag added
            ' to the V3.4.5 enum is translated only after a matching Case is added here.
            Select Case objEditFlag
                Case S.CEnumDefine.EEditFlag.Modified
                    Return D.CEnumDefine.EEditFlag.Modified
                Case S.CEnumDefine.EEditFlag.Appended
                    Return D.CEnumDefine.EEditFlag.Appended
                Case S.CEnumDefine.EEditFlag.Deleted
                    Return D.CEnumDefine.EEditFlag.Deleted
                Case S.CEnumDefine.EEditFlag.Registered
                    Return D.CEnumDefine.EEditFlag.Registered
                Case S.CEnumDefine.EEditFlag.NotRegistered
                    Return D.CEnumDefine.EEditFlag.NotRegistered
                Case S.CEnumDefine.EEditFlag.OnError
                    Return D.CEnumDefine.EEditFlag.OnError
                Case S.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return D.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
