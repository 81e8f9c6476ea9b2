' Converts V53 program key entries, singly or as a collection, into new V52 objects filled by
' CTransferByReflection.Transfer after default initialisation.
#Region " Option Definitions "
Option Strict On
Option Explicit On
#End Region
Imports UnityV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports UnityV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device

Namespace V53toV52.Address

    ''' <summary>
    '''プログラムキー一覧
    ''' </summary>
    '''<remarks>
    ''' <para>改訂履歴</para>
    ''' <para>Rev x.xx  Date : yyyy/mm/dd          </para>
    ''' <para>[description]                        </para>
    ''' </remarks>
    Public Class CProgramKey
#Region " Implements or Inherits "
#End Region

#Region " Defienes "
#End Region

#Region " Shared Methods "
        ''' <summary>
        ''' Every entry is converted in source order with no filtering; an empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As UnityV53.Address.CProgramKeyCollection) As UnityV52.Address.CProgramKeyCollection
            Dim destinationList As New UnityV52.Address.CProgramKeyCollection

            For Each Source As UnityV53.Address.CProgramKey In sourceList
                destinationList.Add(Convert(Source))
            Next

            Return destinationList
        End Function

        Public Shared Function Convert(ByVal source As UnityV53.Address.CProgramKey) As UnityV52.Address.CProgramKey
            Dim destObj As Object
            Dim dest As New UnityV52.Address.CProgramKey

            ' Defaults are set before Transfer, so anything it leaves untouched keeps them; dest
            ' is handed over through the Object variable destObj.
            dest.SetDefault(True)
            destObj = dest
            CTransferByReflection.Transfer(source, destObj)

            '編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' The returned entry carries the edit flag mapped by Common.CCommon.GetEditFlag,
            ' assigned after the transfer so it is the value that stays.
            Return dest
        End Function
#End Region

    End Class
End Namespace
