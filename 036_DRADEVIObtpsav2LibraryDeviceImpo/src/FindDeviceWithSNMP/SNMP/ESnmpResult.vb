Namespace FindDeviceWithSNMP.SNMP

''' <summary>
''' The codes of Community.Discover that CMFPFinder acts on: 0 when devices were found, 8 when
''' the discovery raised an exception, 99 when the discovery library failed. 9 (nothing answered
''' or passed the masks) is none of these, so the search goes on with the next address.
''' </summary>
Public Enum ESnmpResult
    Success = 0
    Failed_COMMON_ERROR = 8
    Failed_TIMEOUT = 99
End Enum

End Namespace
