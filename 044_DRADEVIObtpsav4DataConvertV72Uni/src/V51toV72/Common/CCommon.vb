' Holds shared helpers that map V51 enumeration and string values onto their V72 equivalents.
Imports DRADEVIO.BT.PSA.v4
Imports DRADEVIO.BT.PSA.v2

Namespace V51toV72.Common
	Public Class CCommon

#Region "Public Shared Methods"

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            ' Each V51 edit flag maps to the V72 member of the same name. A value not listed falls
            ' out of the Select, and the function then returns the V72 enum's default value.
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

            ' Nothing yields an empty string without going through the Select.
            If source Is Nothing Then Return ""

            ' Folds a setting to two states: BlackOnly becomes All, All and Off pass through
            ' unchanged, and any other text becomes Off.
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    Return "All"
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select

        End Function

#End Region

	End Class
End Namespace
