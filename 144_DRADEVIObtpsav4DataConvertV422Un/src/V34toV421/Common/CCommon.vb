' Shared helpers for the V34-to-V421 conversion: translating an edit flag between the two
' versions' enumerations and turning text into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V34toV421.Common
    Public Class CCommon


        '0=NoEdit,1=ChangeItem,2=AddNew,3=ModifyAndDELETE,4=AddNewAndDELETE,5=DELETE,6=Modify
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' Matches on the numeric value: 1 becomes Registered, 0 and 6 become Modified, 2
            ' becomes Appended, and 3, 4 and 5 all become Deleted. For example, 4 gives Deleted.
            ' Any other value falls out of the Select, and the function returns the V421 enum's
            ' default value.
            Select Case objEditFlag
                Case 1
                    Return CEnumDefine.EEditFlag.Registered
                Case 0
                    Return CEnumDefine.EEditFlag.Modified
                Case 2
                    Return CEnumDefine.EEditFlag.Appended
                Case 3
                    Return CEnumDefine.EEditFlag.Deleted
                Case 4
                    Return CEnumDefine.EEditFlag.Deleted
                Case 5
                    Return CEnumDefine.EEditFlag.Deleted
                Case 6
                    Return CEnumDefine.EEditFlag.Modified
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean


            ' An empty string, or Nothing since VB compares it equal to "", gives False. Other
            ' text goes to CBool, which accepts "True", "False" or numeric text and throws
            ' InvalidCastException otherwise.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function


    End Class
End Namespace
