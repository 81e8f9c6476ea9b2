Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV611.Common

    ''' <summary>
    ''' Shared helpers for mapping V72 values to V611 values.
    ''' </summary>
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
            ' Each V72 member maps to the V611 member of the same name. A value outside the listed
            ' cases returns the V611 enum's zero value.
            Dim objResultVal As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.All
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.All
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Enable
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Enable
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.EditOnly
                    objResultVal = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.EditOnly
            End Select

            Return objResultVal
        End Function

        ''' <summary>
        ''' Only an exact, case-sensitive "Off" is kept. Any other value, Nothing included, becomes
        ''' "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise. For
        ''' example, "On" with the option False gives "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV72toV611forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            Dim strResult As String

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
