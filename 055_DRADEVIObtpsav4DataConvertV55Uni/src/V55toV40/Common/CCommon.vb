Imports ConvertFrom = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports ConvertTo = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V55toV40.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each 5.5 edit flag to the 4.0 member of the same name. A value not listed here
        ''' reaches the end without a Return, so the result is the zero value of the 4.0 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As ConvertFrom.CEnumDefine.EEditFlag) As ConvertTo.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case ConvertFrom.CEnumDefine.EEditFlag.AddEdited
                    Return ConvertTo.CEnumDefine.EEditFlag.AddEdited
                Case ConvertFrom.CEnumDefine.EEditFlag.Unknown
                    Return ConvertTo.CEnumDefine.EEditFlag.Unknown
                Case ConvertFrom.CEnumDefine.EEditFlag.Edited
                    Return ConvertTo.CEnumDefine.EEditFlag.Edited
                Case ConvertFrom.CEnumDefine.EEditFlag.Deleted
                    Return ConvertTo.CEnumDefine.EEditFlag.Deleted
                Case ConvertFrom.CEnumDefine.EEditFlag.Added
                    Return ConvertTo.CEnumDefine.EEditFlag.Added
                Case ConvertFrom.CEnumDefine.EEditFlag.Moved
                    Return ConvertTo.CEnumDefine.EEditFlag.Moved
                Case ConvertFrom.CEnumDefine.EEditFlag.EditedAuthentication
                    Return ConvertTo.CEnumDefine.EEditFlag.EditedAuthentication
            End Select

        End Function

    End Class
End Namespace
