' Converts CAbbr entries from V53 to V30 in two different ways. CreateCollection, MoveCollection
' and ConvertItem go through V31 by chaining the V53-to-V31 converter with the V31-to-V30 one. The
' Convert overloads instead map V53 straight to V30: they start from a defaulted V30 object, copy
' members with CTransferByReflection, and then translate EditFlag with the common helper.
Imports CPTDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CTDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV30.Address
''' <summary>
''' おしピンを取扱うクラス
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    ''' <summary>
    ''' おしピンをコレクション単位でコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CTDataObj.CAbbrCollection) As CPTDataObj.CAbbrCollection
        ' The intermediate type is V31, not the V30 type aliased as CPTDataObj, which is why it is
        ' written out with its full name.
        Dim wDest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        wDest = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(wDest)
    End Function

    ''' <summary>
    ''' おしピンをリストへコピーする(IDのみ)
    ''' </summary>
    ''' <param name="sourceList">電話帳おしピンコレクション</param>
    ''' <param name="destList">電話帳おしピンコレクション</param>
    ''' <param name="intStartIndex"></param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CTDataObj.CAbbrCollection, ByRef destList As CPTDataObj.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim wDest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        ' The V53 side is rebuilt as a new V31 collection first. Only the second hop writes into
        ' destList from intStartIndex.
        wDest = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(wDest, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' おしピンをコピーする
    ''' </summary>
    ''' <param name="source">電話帳おしピン</param>
    ''' <param name="dest">電話帳おしピン</param>
    ''' <returns>電話帳おしピン</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CTDataObj.CAbbr, ByRef dest As CPTDataObj.CAbbr) As CPTDataObj.CAbbr
        Dim wDest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
        ' Nothing is passed as the V31 destination, so the caller's dest is used only by the
        ' V31-to-V30 call.
        wDest = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(wDest, dest)
    End Function

    ''' <summary>
    ''' おしピンをコレクション単位でコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As CTDataObj.CAbbrCollection) As CPTDataObj.CAbbrCollection
        Dim destlist As New CPTDataObj.CAbbrCollection
        Dim obj As CTDataObj.CAbbr
        ' Each item goes through the single-item Convert overload, so an empty source yields an
        ' empty new collection, and a Nothing sourceList fails at the For Each.
        For Each obj In sourceList
            destlist.Add(Convert(obj))
        Next
        Return destlist
    End Function

    ''' <summary>
    ''' おしピンをコピーする
    ''' </summary>
    ''' <param name="source">電話帳おしピン</param>
    ''' <returns>電話帳おしピン</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As CTDataObj.CAbbr) As CPTDataObj.CAbbr

        Dim tmp As Object
        Dim dest As New CPTDataObj.CAbbr
        ' Defaults are applied before the reflective copy, so any member the copy leaves untouched
        ' keeps the value SetDefault(True) assigned.
        dest.SetDefault(True)

        ' tmp refers to the same instance as dest. The following lines read dest, so they see
        ' changes Transfer makes to that instance but not any replacement it assigns to tmp.
        tmp = dest
        CTransferByReflection.Transfer(source, tmp)

        ' EditFlag is set after the transfer, so the value from GetEditFlag always overrides
        ' whatever the reflective copy placed there.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
