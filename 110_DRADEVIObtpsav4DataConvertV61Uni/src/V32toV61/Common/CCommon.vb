' Shared helpers used by the V32-to-V61 converters to map edit flags between the two enum
' definitions and to turn V32 text flags into Booleans.
Namespace V32toV61.Common
    ''' <summary>
    ''' Class for changing 3.2MeapData to 6.1UnityData
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps a V32 edit flag to the V61 member of the same name: Appended, Modified or Deleted.
        ''' A value matching none of the cases leaves the Select without a return, so the function
        ''' yields the V61 enum's default value, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Function

        ''' <summary>
        ''' Convert "" to False 
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so both a null and an empty string
            ' give False instead of reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" and numeric text such as "0" (False) or "1"
                ' (True); text that is neither throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
