Option Strict On

Imports V30EnumDefine = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports V50EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V30toV50.Common
    ''' <summary>
    ''' Shared helpers that map old-format values onto the new format.
    ''' </summary>
    Public Class CCommon

#Region " Public Method "

        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name, so the two enums do not need
        ''' matching underlying values.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V30EnumDefine.EEditFlag) As V50EnumDefine.EEditFlag

            Select Case objEditFlag
                Case V30EnumDefine.EEditFlag.Add
                    Return (V50EnumDefine.EEditFlag.Add)
                Case V30EnumDefine.EEditFlag.Clear
                    Return (V50EnumDefine.EEditFlag.Clear)
                Case V30EnumDefine.EEditFlag.Delete
                    Return (V50EnumDefine.EEditFlag.Delete)
                Case V30EnumDefine.EEditFlag.Edit
                    Return (V50EnumDefine.EEditFlag.Edit)
                Case V30EnumDefine.EEditFlag.Invalid
                    Return (V50EnumDefine.EEditFlag.Invalid)
                Case V30EnumDefine.EEditFlag.Same
                    Return (V50EnumDefine.EEditFlag.Same)
                Case V30EnumDefine.EEditFlag.Unusable
                    Return (V50EnumDefine.EEditFlag.Unusable)
            End Select

        End Function

        ''' <summary>
        ''' Empty text reads as False, and so does Nothing, because VB string comparison treats
        ''' Nothing as "". Other text goes through CBool: "True"/"False" and numbers work ("0" gives
        ''' False, "1" gives True), and anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return (False)
            End If
            Return (CBool(strParam))
        End Function

#End Region

    End Class

End Namespace
