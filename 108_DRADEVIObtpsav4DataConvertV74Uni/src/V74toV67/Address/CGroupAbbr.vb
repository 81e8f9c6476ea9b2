' Converts V74 group abbreviated-address entries into V67 ones. Each field is copied into a
' freshly defaulted V67 object. The collection overload walks the source in order and calls the
' single-item overload for each entry, so the result keeps the input's count and order; an empty
' source gives an empty collection.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV67.Common

Namespace V74toV67.Address
    ''' *************************************************************************************************
    ''' <summary>
    ''' 	<p>グループアドレス帳Factoryクラスのインタフェースクラスです。</p>
    ''' </summary>
    ''' -------------------------------------------------------------------------------------------------
    ''' <remarks>
    ''' </remarks>
    ''' *************************************************************************************************
    Public Class CGroupAbbr

        ''' *********************************************************************************************
        ''' <summary>
        ''' 	<p>対象オブジェクトの変換をおこないます。</p>
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>
        ''' </remarks>
        ''' *********************************************************************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV67.Device.Address.CGroupAbbrCollection
            Dim dest As DataObjectV67.Device.Address.CGroupAbbrCollection = New DataObjectV67.Device.Address.CGroupAbbrCollection()

            For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV67.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV67.Device.Address.CGroupAbbr
            ' Defaults are applied first so that any V67 member not assigned below keeps its
            ' default value.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new number list is built and filled string by string, so the result does not share
            ' the V74 list object.
            dest.AbbrNoList = New DataObjectV67.Device.Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            dest.Model = source.Model
            ' ReferLicence is not replaced, so these three values are written into the instance
            ' the defaulted object already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' The edit flag is not copied directly but mapped to the V67 enumeration through
            ' CCommon.GetEditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
