' Maps a V65 edit flag onto the V612 edit flag of the same name, member by member.
Imports System
Imports v65CEnum = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports v612CEnum = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V65toV612.Common


    '/// <summary>
    '/// Data Common
    '/// </summary>
    Public Class CCommon

        ''' <summary>
        ''' Shared and keeps no state, so each call is independent of the others.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v65CEnum.EEditFlag) As v612CEnum.EEditFlag
            Dim rEditFlag As v612CEnum.EEditFlag

            ' Each of the seven listed V65 flags returns its namesake directly. Any other value
            ' falls past the Select to the final Return, which yields rEditFlag; it is never
            ' assigned, so it holds the default value of the V612 enum.
            Select Case objEditFlag
                Case v65CEnum.EEditFlag.Modified
                    Return v612CEnum.EEditFlag.Modified
                Case v65CEnum.EEditFlag.Appended
                    Return v612CEnum.EEditFlag.Appended
                Case v65CEnum.EEditFlag.Deleted
                    Return v612CEnum.EEditFlag.Deleted
                Case v65CEnum.EEditFlag.Registered
                    Return v612CEnum.EEditFlag.Registered
                Case v65CEnum.EEditFlag.NotRegistered
                    Return v612CEnum.EEditFlag.NotRegistered
                Case v65CEnum.EEditFlag.OnError
                    Return v612CEnum.EEditFlag.OnError
                Case v65CEnum.EEditFlag.OnErrorDuplicate
                    Return v612CEnum.EEditFlag.OnErrorDuplicate
            End Select

            Return rEditFlag
        End Function

    End Class

End Namespace
