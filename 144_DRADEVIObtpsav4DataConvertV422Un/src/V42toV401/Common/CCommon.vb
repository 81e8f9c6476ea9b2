' Maps each V42 edit flag to the V401 edit flag of the same name, one Case per value.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V42toV401.Common
    Public Class CCommon
        ''' <summary>
        ''' The unqualified CEnumDefine in the return type resolves to the V401 enum through the
        ''' Imports line; the V42 parameter type is written out in full.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Seven flags are matched. An unmatched value finds no Case Else, so the function ends
            ' and returns the default zero value of the V401 enum.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


    End Class
End Namespace
