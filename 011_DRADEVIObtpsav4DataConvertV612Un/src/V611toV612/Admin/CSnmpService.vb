' Copies SNMP service settings from V611 to V612, filling the destination passed in, or a new one
' when it is Nothing. It copies the protocol-version switches, the SNMPv3 password list, the
' lifetime and the read and write authority passwords.
Namespace V611toV612.Admin
    Public Class CSnmpService

#Region "パラメーターセット"
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.SnmpSetting.CSnmpService, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.SnmpSetting.CSnmpService) _
                                As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.SnmpSetting.CSnmpService

            '格納先がNULLの場合インスタンスを生成する
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.SnmpSetting.CSnmpService
            End If

            With dest
                .IsV1 = source.IsV1
                .IsV3 = source.IsV3
                ' Entries equal to "*" are skipped, and the rest are appended after whatever the
                ' destination list already holds. Example: a source of {"a", "*", "b"} appends "a"
                ' and then "b". An empty source list adds nothing.
                For i As Integer = 0 To (source.SnmpV3AccessAuthority.PswdSetting.Count - 1)
                    If source.SnmpV3AccessAuthority.PswdSetting(i) = "*" Then
                        Continue For
                    Else
                        .SnmpV3AccessAuthority.PswdSetting.Add(source.SnmpV3AccessAuthority.PswdSetting(i))
                    End If
                Next
                ' Unlike the password list, Lifetime is overwritten rather than appended.
                .SnmpV3AccessAuthority.Lifetime = source.SnmpV3AccessAuthority.Lifetime
                ' The source passwords replace any text already in dest.
                .SnmpV3AccessAuthority.AuthoritySetting.ReadAuthorityPassword = source.SnmpV3AccessAuthority.AuthoritySetting.ReadAuthorityPassword
                .SnmpV3AccessAuthority.AuthoritySetting.WriteAuthorityPassword = source.SnmpV3AccessAuthority.AuthoritySetting.WriteAuthorityPassword
            End With

            Return (dest)
        End Function
#End Region
    End Class
End Namespace
