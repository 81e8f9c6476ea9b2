' Holds shared helpers for the V40-to-V42 conversion. GetEditFlag maps each V40 edit flag to the
' V42 member of the same name. ChengeBoolean turns a setting string into a Boolean, treating an
' empty string as False.
Imports System
Imports DRADEVIO.bt.Common
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.FolderConfig
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV42.Common
Namespace V40toV42.Common

    ''' <summary>
    '''•¡ËGX
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "EdiFlagy•ı·"
        ''' <summary>
        ''' EditFlagğæ•·
        ''' </summary>
        ''' <param name="objEditFlag">ØEditFlag</param>
        ''' <returns>ÛEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As _
                                DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Nothing for an enum is the value 0. Any V40 flag not matched by a Case below is
            ' returned as that zero value.
            Dim retef As DataObjectV42.Device.Common.CEnumDefine.EEditFlag = Nothing
            ' Each Case maps to the V42 member of the same name, so adding a flag to V40 needs a
            ' matching Case here.
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    retef = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return retef
        End Function

#End Region

        ''' <summary>
        ''' ¥ê\{´ê„s0o	
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>095</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '¥ê\{´ê„s0o	
            '<2345:
            If (strParam = "") Then
                ' In VB, comparing with "" is also true for Nothing, so both empty and Nothing
                ' strings return False.
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case and numeric text, where 0 gives
            ' False and other numbers give True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
