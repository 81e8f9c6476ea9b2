' Translates a V422 edit flag into the V62 enumeration member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports v422_common = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine


Namespace V422toV62.Common
    Public Class CCommon
        ''' <summary>
        ''' The match is by member name, not numeric value, so the two enums may number their
        ''' members differently. Each of the seven listed flags maps one-to-one. Any other value
        ''' reaches End Function without a Return and so yields the V62 enum's default value of
        ''' zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v422_common.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v422_common.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case v422_common.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case v422_common.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case v422_common.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case v422_common.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case v422_common.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case v422_common.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
            End Select

            'ELSED:このパスには入らない
        End Function

    End Class
End Namespace
