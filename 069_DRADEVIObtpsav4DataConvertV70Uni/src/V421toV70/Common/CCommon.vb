Imports V421Common = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports V70Common = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V421toV70.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V421 edit flag to the V70 flag of the same name. A value not listed in the
        ''' Select Case raises no error and returns the V70 enum's zero value, because
        ''' objReturnEditFlag is never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As V421Common.CEnumDefine.EEditFlag) As V70Common.CEnumDefine.EEditFlag
            Dim objReturnEditFlag As V70Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V421Common.CEnumDefine.EEditFlag.Added

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.Added
                Case V421Common.CEnumDefine.EEditFlag.AddInfoChanged

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.AddInfoChanged
                Case V421Common.CEnumDefine.EEditFlag.CanBeChanged

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.CanBeChanged
                Case V421Common.CEnumDefine.EEditFlag.Changed

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.Changed
                Case V421Common.CEnumDefine.EEditFlag.Deleted

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.Deleted
                Case V421Common.CEnumDefine.EEditFlag.NotChanged

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.NotChanged
                Case V421Common.CEnumDefine.EEditFlag.WrongKey

                    objReturnEditFlag = V70Common.CEnumDefine.EEditFlag.WrongKey
            End Select
            Return objReturnEditFlag
        End Function
    End Class
End Namespace
