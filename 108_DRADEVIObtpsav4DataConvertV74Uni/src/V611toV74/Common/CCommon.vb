' Translates a V611 edit flag into the V74 edit flag member of the same name, matching members by
' name rather than by numeric value, so the mapping holds even if the two enumerations number
' their members differently.
#Region "Imports"

Imports v611Object = DRADEVIO.bt.psa.v4.DataObjectV611
Imports v74Object = DRADEVIO.bt.psa.v4.DataObjectV74
Imports v74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

#End Region

Namespace V611toV74.Common

    Public Class CCommon

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v611Object.Device.Common.CEnumDefine.EEditFlag) As v74Object.Device.Common.CEnumDefine.EEditFlag
            ' Left unassigned, this holds the V74 enum's default value 0, which is what any input
            ' outside the seven listed cases returns.
            Dim EditFlagOut As v74Common.CEnumDefine.EEditFlag

            Select Case CType(objEditFlag, v611Object.Device.Common.CEnumDefine.EEditFlag)
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v74Common.CEnumDefine.EEditFlag.Modified
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v74Common.CEnumDefine.EEditFlag.Appended
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v74Common.CEnumDefine.EEditFlag.Deleted
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v74Common.CEnumDefine.EEditFlag.Registered
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v74Common.CEnumDefine.EEditFlag.NotRegistered
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v74Common.CEnumDefine.EEditFlag.OnError
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v74Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return EditFlagOut
        End Function



    End Class

End Namespace
