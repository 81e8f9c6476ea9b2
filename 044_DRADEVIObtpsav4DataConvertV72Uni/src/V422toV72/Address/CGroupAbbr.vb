' Converts V422 group-address entries into V72 objects, either one at a time or for a whole
' collection. Each new item is defaulted with SetDefault(True) and then filled by explicit
' assignments, with EditFlag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V422toV72.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' 新規の変換処理
        ''' [Classified]
        ''' </summary>
        ''' <param name="sourceList">入力変換項目</param>
        ''' <returns>新規作成された項目全て付き</returns>
        Public Shared Function Convert( _
            ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) _
            As DataObjectV72.Device.Address.CGroupAbbrCollection

            Dim result As DataObjectV72.Device.Address.CGroupAbbrCollection

            result = New DataObjectV72.Device.Address.CGroupAbbrCollection()

            ' Every source item becomes one output item in the same order, with no filtering; an
            ' empty sourceList gives an empty collection.
            For Each s As DataObjectV422.Device.Address.CGroupAbbr In sourceList
                result.Add(Convert(s))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 新規（新規配列から）変換単品
        ''' </summary>
        ''' <param name="source">入力値</param>
        ''' <returns>入力に基づく構造付き項目</returns>
        ''' <remarks>
        ''' managed TlvオブジェクトをnewしActive=Trueでコレクション追加
        ''' </remarks>
        Public Shared Function Convert( _
            ByVal source As DataObjectV422.Device.Address.CGroupAbbr) _
            As DataObjectV72.Device.Address.CGroupAbbr

            Dim result As New DataObjectV72.Device.Address.CGroupAbbr
            result.SetDefault(True) 'インスタンスをデフォルト初期化

            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup
            ' A fresh CAbbrNoList replaces whatever list the defaulted object held, so only source
            ' numbers appear; they keep their order, and duplicates are kept.
            result.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
            For Each val As String In source.AbbrNoList
                result.AbbrNoList.Add(val)
            Next
            result.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three licence values come from the source; they are
            ' written into the ReferLicence already on result, which must not be Nothing.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            result.EditFlag = V422toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class
End Namespace
