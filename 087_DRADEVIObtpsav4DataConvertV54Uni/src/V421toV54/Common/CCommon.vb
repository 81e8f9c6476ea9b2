Imports _DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports _DataObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V421toV54.Common

    Public Class CCommon

        ''' <summary>
        ''' Each edit flag is mapped by name rather than by casting, so the two enums need not share
        ''' numeric values. A value that is not listed falls out of the Select, and the function
        ''' returns the default value of the V54 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As _DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As _DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Auth
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Auth
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NA
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NA
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Copy
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DisplayAccessDenied
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DisplayAccessDenied
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Fax
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Fax
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Print
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Print
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Scan
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Scan
            End Select

        End Function

    End Class

End Namespace
