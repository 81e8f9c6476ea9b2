Option Explicit On

Imports DRADEVIO.bt.psa

Namespace DataConvert
    ''' <summary>
    ''' V30からの変換
    ''' </summary>
    Public Class CProgramKeyConvert

#Region "無印の変換"
        ''' <summary>
        ''' V30からの変換
        ''' </summary>
        ''' <param name="v30List">V30のデータ</param>
        ''' <returns>V30Bのデータ</returns>
        Public Shared Function v30ToV30B(ByVal v30List As v3.DataObjectV30.Device.Address.CProgramKeyCollection) As v3.DataObjectV30B.Device.Address.CProgramKeyCollection
            Dim retList As New v3.DataObjectV30B.Device.Address.CProgramKeyCollection()
            For Each v30Data As v3.DataObjectV30.Device.Address.CProgramKey In v30List
                retList.Add(v30ToV30B(v30Data))
            Next
            Return retList
        End Function
        ''' <summary>
        ''' V30からの変換
        ''' </summary>
        ''' <param name="v30Data">V30のデータ</param>
        ''' <returns>V30Bのデータ</returns>
        Public Shared Function v30ToV30B(ByVal v30Data As v3.DataObjectV30.Device.Address.CProgramKey) As v3.DataObjectV30B.Device.Address.CProgramKey
            Dim v30bDest As New v3.DataObjectV30B.Device.Address.CProgramKey()
            ' Defaulting first means members Transfer does not write keep their SetDefault values.
            v30bDest.SetDefault(True)
            ' The target is passed as an Object variable and the returned value is read from that
            ' variable, so a replacement object left there by Transfer is what comes back.
            Dim v30bDestObj As Object = v30bDest
            Call CTransferByReflection.Transfer(v30Data, v30bDestObj)
            ' DirectCast throws InvalidCastException when the variable holds another type, and
            ' returns Nothing if it holds Nothing.
            Return DirectCast(v30bDestObj, v3.DataObjectV30B.Device.Address.CProgramKey)
        End Function
#End Region '無印の変換

#Region "V20.3からV30への変換"
        ''' <summary>
        ''' V20.3からの変換
        ''' </summary>
        ''' <param name="v23List">V20.3のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v23toV30(ByVal v23List As v2.DataObjectV23.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim retList As New v3.DataObjectV30.Device.Address.CProgramKeyCollection()
            For Each v23Data As v2.DataObjectV23.Device.Address.CProgramKey In v23List
                retList.Add(v23toV30(v23Data))
            Next
            Return retList
        End Function
        ''' <summary>
        ''' V20.3からの変換
        ''' </summary>
        ''' <param name="v23Data">V20.3のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v23toV30(ByVal v23Data As v2.DataObjectV23.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Dim v30Dest As New v3.DataObjectV30.Device.Address.CProgramKey()
            ' The V20.3 path follows the same default-then-transfer sequence, with a V30 key as
            ' the target.
            v30Dest.SetDefault(True)
            Dim v30DestObj As Object = v30Dest
            Call CTransferByReflection.Transfer(v23Data, v30DestObj)
            Return DirectCast(v30DestObj, v3.DataObjectV30.Device.Address.CProgramKey)
        End Function
#End Region 'V20.3からV30への変換

#Region "V20からV30への変換"
        ''' <summary>
        ''' V20からの変換
        ''' </summary>
        ''' <param name="v20List">V20のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v20toV30(ByVal v20List As v2.DataObject.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim retList As New v3.DataObjectV30.Device.Address.CProgramKeyCollection()
            ' A Nothing collection makes this For Each throw NullReferenceException before
            ' anything is converted.
            For Each v20Data As v2.DataObject.Device.Address.CProgramKey In v20List
                retList.Add(v20toV30(v20Data))
            Next
            Return retList
        End Function
        ''' <summary>
        ''' V20からの変換
        ''' </summary>
        ''' <param name="v20Data">V20のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v20toV30(ByVal v20Data As v2.DataObject.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Dim v30Dest As New v3.DataObjectV30.Device.Address.CProgramKey()
            ' Identical to v23toV30 except for the V20 source type; which values reach the target
            ' depends entirely on Transfer.
            v30Dest.SetDefault(True)
            Dim v30DestObj As Object = v30Dest
            Call CTransferByReflection.Transfer(v20Data, v30DestObj)
            Return DirectCast(v30DestObj, v3.DataObjectV30.Device.Address.CProgramKey)
        End Function
#End Region 'V20からV30への変換

    End Class
End Namespace
