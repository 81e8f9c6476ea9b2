''' <summary>
''' Model families that the SNMP classes tell apart by sysObjectID. Tss2 models answer under their own
''' enterprise number 2590, the one every Tss2 class queries. No part names the sysObjectIDs of the
''' Tigris or Fiery families, so no sysObjectID is taken for them and those models go by the other tests.
''' </summary>
Public Class CDefineTss2
    Public Shared Function IsTarget(ByVal sysOID As String) As Boolean
        Return sysOID IsNot Nothing AndAlso sysOID.StartsWith("1.3.6.1.4.1.2590.")
    End Function
End Class

Public Class CDefineTigris
    Private Shared ReadOnly TargetSysOIDs As String() = {}

    Public Shared Function IsTarget(ByVal sysOID As String) As Boolean
        Return Array.IndexOf(TargetSysOIDs, sysOID) >= 0
    End Function
End Class

Public Class CDefineFiery
    Private Shared ReadOnly FierySysOIDs As String() = {}

    Public Shared Function IsFiery(ByVal sysOID As String) As Boolean
        Return Array.IndexOf(FierySysOIDs, sysOID) >= 0
    End Function
End Class

''' <summary>
''' A Fiery controller is set through the same enterprise objects as the integrated models
''' (CSetIpSettingFiery), so its settings are read the same way.
''' </summary>
Public Class CGetSysNameSettingFiery
    Inherits CGetSysNameSettingTougou
End Class
