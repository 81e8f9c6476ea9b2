' Shared helpers for the V32 to V53 converters: one turns V32 text flags into Booleans, and one
' maps V32 edit flags onto the V53 edit flag enumeration.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V32toV53.Common
    Public Class CCommon

#Region "ChengeBoolean"
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Empty text yields False, and so does Nothing, because VB string comparison treats
            ' Nothing as empty. Other text goes through CType: "True" or "False" in any case and
            ' numeric text such as "0" or "1" convert, and any other text throws
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            End If

            Return CType(strParam, Boolean)
        End Function
#End Region

#Region "Get Edit Flag"
        ''' <summary>
        ''' Convert Edit Flag of V32
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

            ' Appended, Deleted and Registered map to the V53 members of the same name. Any other
            ' value falls to Case Else, which returns the zero value of the V53 enumeration.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case Else
                    Return CType(Nothing, EEditFlag)
            End Select

        End Function
#End Region

    End Class
End Namespace
