' Converts group abbreviated destinations, as a whole collection or as one item, from the V53
' (Unity) model to the V30 model. Both Convert overloads call the V53toV31 CGroupAbbr converter
' first, pass its V31 result to the V31toV30 converter and return that result. V31 is only an
' intermediate form, and nothing is stored between calls.
Imports VerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports VerV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports VerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV30.Address
Public Class CGroupAbbr

#Region "<< マスター変換 >>"

    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V30 ) に変換する
    '//  返り値    : VerV30.CGroupAbbrCollection 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : 
    '//*************************************************************************************
    Public Shared Function Convert(ByVal sourceList As VerV53.CGroupAbbrCollection) As VerV30.CGroupAbbrCollection

        Dim destList As New VerV31.CGroupAbbrCollection '  ( V31 ) アイテムコレクション

        ' The collection returned by the V53-to-V31 step is the only input to the V31-to-V30 step.
        destList = DataConvertV62.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)

    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V30 ) に変換する
    '//  返り値    : VerV30.CGroupAbbr 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : 
    '//*************************************************************************************
    Public Shared Function Convert(ByVal source As VerV53.CGroupAbbr) As VerV30.CGroupAbbr

        Dim dest As VerV31.CGroupAbbr '  ( V31 ) アイテム

        dest = DataConvertV62.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(source)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(dest)

    End Function

#End Region

End Class
End Namespace
