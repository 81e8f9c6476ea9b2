Imports PsaV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports PsaV67 = DRADEVIO.bt.psa.v4.DataObjectV67
Namespace V34toV67.Common
Public Class CCommon

#Region "Edit Flag 変換"
    ''' <summary>
    ''' Maps each V34 edit flag to the V67 member of the same name. Case Else returns nothing
    ''' explicitly, so an unlisted value yields the enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As PsaV34.Device.Common.CEnumDefine.EEditFlag) As PsaV67.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.None
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.None
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Add
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Add
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Update
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Update
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Copy
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Copy
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Delete
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Delete
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.CheckOnly
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.CheckOnly
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.CheckError
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.CheckError
            Case Else
        End Select
    End Function
#End Region

#Region "文字列 -> Boolean"

    ''' <summary>
    ''' Nothing also compares equal to "", so it gives False. Other text goes through VB's implicit
    ''' String-to-Boolean conversion. "True"/"False" and numbers work, with nonzero being True;
    ''' anything else throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return strParam
        End If
    End Function

#End Region

End Class
End Namespace
