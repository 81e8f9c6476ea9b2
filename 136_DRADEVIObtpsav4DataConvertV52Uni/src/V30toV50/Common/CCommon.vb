' Translates V30 values into their V50 forms: edit flags by matching member names, and text flags
' into Booleans.
Option Strict On

Imports V30EnumDefine = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports V50EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V30toV50.Common
    Public Class CCommon

#Region " Public Method "

        ''' <summary>
        ''' Each of the seven listed V30 flags maps to the V50 member of the same name; any other
        ''' value falls through the Select, and the function returns the V50 enum's default (zero)
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V30EnumDefine.EEditFlag) As V50EnumDefine.EEditFlag

            Select Case objEditFlag
                Case V30EnumDefine.EEditFlag.Modified
                    Return (V50EnumDefine.EEditFlag.Modified)
                Case V30EnumDefine.EEditFlag.Appended
                    Return (V50EnumDefine.EEditFlag.Appended)
                Case V30EnumDefine.EEditFlag.Deleted
                    Return (V50EnumDefine.EEditFlag.Deleted)
                Case V30EnumDefine.EEditFlag.Registered
                    Return (V50EnumDefine.EEditFlag.Registered)
                Case V30EnumDefine.EEditFlag.NotRegistered
                    Return (V50EnumDefine.EEditFlag.NotRegistered)
                Case V30EnumDefine.EEditFlag.OnError
                    Return (V50EnumDefine.EEditFlag.OnError)
                Case V30EnumDefine.EEditFlag.OnErrorDuplicate
                    Return (V50EnumDefine.EEditFlag.OnErrorDuplicate)
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so null input returns
            ' False as well.
            If strParam = "" Then
                Return (False)
            End If
            ' CBool reads "True"/"False" in any case or a numeric string (zero is False); other
            ' text throws InvalidCastException.
            Return (CBool(strParam))
        End Function

#End Region

    End Class

End Namespace
