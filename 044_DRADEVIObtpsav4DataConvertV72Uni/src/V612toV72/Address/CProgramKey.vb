Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports CDataV612Send = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports CDataV72Send = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V612toV72.Address
    ''' <summary>
    ''' Converts program keys from V612 to V72. Every key in the source list is converted, in order,
    ''' with no filtering.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        '''     Convert the Collection from old version to latest
        ''' </summary>
        ''' <param name="sourceList">sourceList of old version type</param>
        ''' <returns>destList of latest version type</returns>
        Public Shared Function Convert(sourceList As  _
                                       CDataV612Send.CProgramKeyCollection) As CDataV72Send.CProgramKeyCollection
            Dim destList As New CDataV72Send.CProgramKeyCollection()
            For Each source As CDataV612Send.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        '''     Convert the Program Key from old version to latest version
        ''' </summary>
        ''' <param name="source">Program Key of old version type</param>
        ''' <returns>Program Key of latest version type</returns>
        Public Shared Function Convert(source As CDataV612Send.CProgramKey) As CDataV72Send.CProgramKey
            Dim dest As New CDataV72Send.CProgramKey()
            ' Defaults are set first so properties the reflection transfer leaves untouched keep
            ' them. The edit flag is mapped after the transfer so the V72 value wins.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
