' Shared helpers used by the V31-to-V62 converters. GetEditFlag maps each V31 edit flag to the V62
' flag of the same name, and ChengeBoolean turns the string flags of the V31 model into Booleans.
#Region " Option Definitions "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports Definitions "

#End Region

Namespace V31toV62.Common

    ''' <summary>
    ''' CCommon
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region " Methods "

#Region " EditFlag "
        ''' <summary>
        ''' Get EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag( _
       ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) _
       As v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag

            ' Only the seven listed flags are mapped, each to its namesake.
            Select Case objEditFlag

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

            ' Any other V31 value falls through to Nothing, which for an enum return type is the
            ' enum's zero value.
            Return Nothing


        End Function
#End Region

#Region " Boolean "
        ''' <summary>
        ''' Convert boolean
        ''' </summary>
        Public Shared Function ChengeBoolean( _
       ByVal strParam As String) _
       As Boolean

            ' An empty string gives False instead of a conversion error; in VB, comparing Nothing
            ' with "" is also True, so a Nothing string gives False too.
            If strParam = "" Then
                Return False

            End If

            ' CBool accepts "True" or "False" in any letter case and numeric strings, where "0"
            ' gives False and "1" or any other number gives True; other text throws
            ' InvalidCastException.
            Return CBool(strParam)

        End Function


#End Region


#End Region

    End Class

End Namespace
