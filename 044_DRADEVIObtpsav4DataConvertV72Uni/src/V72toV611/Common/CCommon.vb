' Holds small shared mapping helpers for the V72-to-V611 conversion. One translates the edit-state
' enum value for value. The other turns a version 7.2 print-limit string into the version 6.11
' form according to an application option.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV611.Common

    Public Class CCommon

#Region " Constructor "
#End Region

#Region " Properties "
#End Region

#Region " Public Method "

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">objEditFlag.</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            ' This is never assigned, so any source flag not listed below is returned as the
            ' default value of the V611 enum.
            Dim objResultVal As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

            ' Each listed member maps to the V611 member of the same name.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objResultVal
        End Function

        ''' <summary>
        ''' Only the exact string "Off" passes through unchanged. Any other value, including
        ''' Nothing, becomes "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly"
        ''' otherwise; for example, "On" with the option False gives "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV72toV611forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            Dim strResult As String

            ' Equals is called on the literal rather than on source, so a Nothing source compares
            ' as not equal instead of throwing.
            If "Off".Equals(source) Then
                strResult = source
            Else
                Dim IsNeedCNV As Boolean = oAppOption.BulkFunctionConvertTrueIsColor
                If IsNeedCNV = True Then
                    strResult = "All"
                Else
                    strResult = "BlackOnly"
                End If
            End If

            Return strResult
        End Function

#End Region

#Region " Private Method "
#End Region

    End Class
End Namespace
