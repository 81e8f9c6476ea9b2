Option Strict On
Imports DSV32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DSV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V32toV72.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name. A value not listed below
        ''' leaves the result at the new enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DSV32.Common.CEnumDefine.EEditFlag) As DSV72.Common.CEnumDefine.EEditFlag
            Dim enmEditFlag As DSV72.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DSV32.Common.CEnumDefine.EEditFlag.Create
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.Create

                Case DSV32.Common.CEnumDefine.EEditFlag.Read
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.Read

                Case DSV32.Common.CEnumDefine.EEditFlag.Update
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.Update

                Case DSV32.Common.CEnumDefine.EEditFlag.Delete
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.Delete

                Case DSV32.Common.CEnumDefine.EEditFlag.OutOfPolicy
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.OutOfPolicy

                Case DSV32.Common.CEnumDefine.EEditFlag.OutOfRangePublicBoxNo
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.OutOfRangePublicBoxNo

                Case DSV32.Common.CEnumDefine.EEditFlag.OutOfRangeGroupBoxNo
                    enmEditFlag = DSV72.Common.CEnumDefine.EEditFlag.OutOfRangeGroupBoxNo

            End Select

            Return enmEditFlag
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bParam As Boolean

            ' VB compares Nothing as equal to an empty string, so both give False. Other text goes
            ' to CBool, which accepts True/False or numbers (nonzero is True) and throws
            ' InvalidCastException otherwise.
            If strParam = "" Then
                bParam = False
            Else
                bParam = CBool(strParam)
            End If

            Return bParam
        End Function

    End Class
End Namespace
