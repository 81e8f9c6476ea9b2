Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject

Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV32.UserAuth
''' <summary>
''' All members are Shared and this class keeps no state. Each version's stage converter called here
''' is the CUser one, even for the counter types that CTrack also converts.
''' </summary>
Public Class CUser

    ''' <summary>Create New Collection(User)</summary>
    ''' <param name="sourceList">Source List</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

        '2.0->2.3->3.0->3.2
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))

        'Return 
        Return destList

    End Function

    ''' <summary>Move Collection(User)</summary>
    ''' <param name="sourceList">Source List</param>
    ''' <param name="destList">Dest List</param>
    ''' <param name="intStartIndex">Dest Index</param>
    ''' <returns>Count of items created in the destination collection</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

        '2.0->2.3->3.0->3.2
        Dim intReturnValue As Integer = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                destList, intStartIndex)

        'Return 
        Return intReturnValue

    End Function

    ''' <summary> Convert  User-Item</summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

        '2.0->2.3->3.0->3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        'Return
        Return cResult32

    End Function

#Region "External Server Authentication"

    ''' <summary>Convert DataObject Class(Auth User Setting)</summary>
    ''' <param name="source">Source DataObject</param>
    ''' <param name="dest">Dest DataObject</param>
    ''' <returns>Dest DataObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

        ' The authenticated-user setting passes through the three stages in version order, since
        ' each stage accepts only the type the previous stage returns.
        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' The 2.3 stage gets a Nothing destination, so its return value, not cTemp23, carries the
        ' data on.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' Reading cResult23 keeps the chain independent of whether the 2.3 stage also assigns
        ' cTemp23.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(cResult30, dest)

        'Return
        Return cResult32
    End Function

    ''' <summary>Convert DataObject Class(Type Counter Setting)</summary>
    ''' <param name="source">Source DataObject</param>
    ''' <param name="dest">Dest DataObject</param>
    ''' <returns>Dest DataObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters take the same route through the CUser converters. The caller's dest is
        ' offered only to the 3.2 stage, so the 2.3 and 3.0 objects are never returned to the
        ' caller.
        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' If this first stage throws, the later stages never run and dest keeps whatever the
        ' caller passed.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The 3.0 stage reads cResult23; cTemp30 only supplies the Nothing destination.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(cResult30, dest)

        'Return
        Return cResult32
    End Function

    ''' <summary>Convert DataObject Class(Size Counter Setting)</summary>
    ''' <param name="source">Source DataObject</param>
    ''' <param name="dest">Dest DataObject</param>
    ''' <returns>Dest DataObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters follow the identical three-stage chain, with the same Nothing
        ' intermediates and with the caller's dest reserved for the final stage.
        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' cTemp23 is Nothing here too, so no caller object exists at the 2.3 level.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' The 3.0 output is the only type the 3.2 size-counter stage accepts, which is what fixes
        ' this order.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(cResult30, dest)

        'Return
        Return cResult32
    End Function

#End Region

End Class
End Namespace
