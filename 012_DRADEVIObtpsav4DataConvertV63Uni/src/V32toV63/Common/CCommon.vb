' Shared helpers that turn V32 value forms into their V63 forms: an edit-flag enum mapping and a
' string-to-Boolean conversion. CAuthSetting calls both while copying authentication settings.
Namespace V32toV63.Common
    ''' <summary>
    ''' üè¿
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V32 edit flag to the V63 member with the same name, one case per member.
        ''' Adding a member to either enum needs a matching case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned, so it holds the enum's default zero value. It is
            ' returned only when the input matches none of the seven cases.
            Dim enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' §“¼ 0ûÀÍ¸Ò"String"Õ"True"¤Üýæã¯Ù¨Óé"False"¤Üýæã¯þ
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so both empty text and
            ' Nothing give False and never reach the cast.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and it accepts numeric text,
                ' where zero gives False and any other number gives True. Any other text raises
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function

    End Class
End Namespace
