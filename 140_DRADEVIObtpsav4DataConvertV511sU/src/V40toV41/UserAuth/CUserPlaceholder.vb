' Declares an empty module visible only within this assembly.
Option Strict On
Option Explicit On

Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V40toV41.UserAuth
    Friend Module CUserPlaceholder
    End Module
End Namespace
