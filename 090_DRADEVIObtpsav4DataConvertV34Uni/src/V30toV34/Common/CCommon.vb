' Shared helpers for the V30 to V34 converters. GetEditFlag maps an edit-state enum member by name
' to its V34 counterpart. ChengeBoolean turns the string flags V30 uses into Booleans, treating an
' empty string as False.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34
Namespace V30toV34.Common

    '
    Public Class CCommon
        '
        '/********************************************************************************************/
        '/*  @fn - GetEditFlag
        '/*  @description - convert edit flag from V30 to V34
        '/*  @param - objEditFlag (DataObjectV30 EEditFlag)
        '/*  @return - (DataObjectV34 EEditFlag)
        '/*  @note - 
        '/********************************************************************************************/
        '
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            ' Holds the enum's default value until a case matches, so a V30 value not listed below
            ' is returned as that default rather than raising an error.
            Dim enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members maps to the V34 member of the same name; the
            ' numeric values of the two enums are not relied on.
            Select Case objEditFlag

                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            GetEditFlag = enmEditFlag

        End Function

        '
        '/********************************************************************************************/
        '/*  @fn - ChengeBoolean
        '/*  @description - convert string to Boolean (empty is False)
        '/*  @param - strParam (String)
        '/*  @return - Boolean
        '/*  @note - 
        '/********************************************************************************************/
        '
        Public Shared Function ChengeBoolean(strParam As String) As Boolean

            ' In VB a Nothing string compares equal to "", so Nothing also yields False here.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text, so "1" gives True
                ' and "0" gives False; any other text, such as "yes", throws InvalidCastException.
                ChengeBoolean = CBool(strParam)
            End If

        End Function

    End Class
End Namespace
