' Maps V4.0 edit flags onto the V3.2 edit-flag enumeration, with one case per known flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Common
    ''' <summary>
    ''' Common共通関数クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' eRet keeps the enumeration's default zero value; it is returned only when no case
            ' below matches.
            Dim eRet As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed flags maps to the like-named V3.2 member. The mapping is by
            ' name, so the two enumerations may number their members differently.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value outside the seven cases, and returns the default described
            ' above.
            Return eRet
        End Function

    End Class
End Namespace
