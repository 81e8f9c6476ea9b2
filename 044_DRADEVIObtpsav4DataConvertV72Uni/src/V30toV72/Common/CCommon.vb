Option Explicit On
Option Strict On

Namespace V30toV72.Common

    Public Class CCommon

        ''' <summary>
        ''' Matches each of the seven V3.0 members and returns the same-named V7.2 member, so the
        ''' two enumerations may number their members differently. A value outside those seven falls
        ''' through to the local that is never assigned, so the V7.2 enumeration's default (zero)
        ''' value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Dim enmEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmEditFlag

        End Function

        'v3.0データをブール値に変換
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            '''空白の場合には、0とする?!
            If strParam = String.Empty Then
                Return False
            End If

            ' Non-empty text goes through the VB string conversion. "True" or "False" in any
            ' letter case converts directly. A numeric string gives True when it is nonzero, so
            ' "1" gives True and "0" gives False. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function


    End Class
End Namespace
