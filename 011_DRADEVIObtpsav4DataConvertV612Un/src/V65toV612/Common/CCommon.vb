Imports System
Imports v65CEnum = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports v612CEnum = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V65toV612.Common


    '/// <summary>
    '/// Data Common
    '/// </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V65 edit flag to the V612 flag of the same name. A value with no Case here
        ''' leaves rEditFlag at the V612 enum's zero value instead of raising an error, so a new V65
        ''' member needs its own Case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v65CEnum.EEditFlag) As v612CEnum.EEditFlag
            Dim rEditFlag As v612CEnum.EEditFlag

            Select Case objEditFlag
                Case v65CEnum.EEditFlag.Add
                    rEditFlag = v612CEnum.EEditFlag.Add
                Case v65CEnum.EEditFlag.Empty
                    rEditFlag = v612CEnum.EEditFlag.Empty
                Case v65CEnum.EEditFlag.Error
                    rEditFlag = v612CEnum.EEditFlag.Error
                Case v65CEnum.EEditFlag.NoChange
                    rEditFlag = v612CEnum.EEditFlag.NoChange
                Case v65CEnum.EEditFlag.Update
                    rEditFlag = v612CEnum.EEditFlag.Update
                Case v65CEnum.EEditFlag.RetrieveError
                    rEditFlag = v612CEnum.EEditFlag.RetrieveError
                Case v65CEnum.EEditFlag.Delete
                    rEditFlag = v612CEnum.EEditFlag.Delete
            End Select

            Return rEditFlag
        End Function

    End Class

End Namespace
