' Converts address-book group entries (CGroupAbbr) one version step forward: V30 to V30B, and
' V20.3 or V20 to V30. Collection overloads create an empty target collection and add each source
' group, in order, converted by the single-item overload. Each single-item overload starts from a
' defaulted target and assigns the carried fields by hand instead of by reflection, so the set of
' copied fields differs per path. Only V30 to V30B copies the reference-licence values, only the
' two V2 paths map the edit flag, and the V20 path leaves Model at its default.
Option Explicit On

Imports DRADEVIO.bt.psa

Namespace DataConvert
    ''' <summary>
    ''' V30からの変換
    ''' </summary>
    Public Class CGroupAbbrConvert

#Region "無印の変換"
        ''' <summary>
        ''' V30からの変換
        ''' </summary>
        ''' <param name="v30List">V30のデータ</param>
        ''' <returns>V30Bのデータ</returns>
        Public Shared Function v30ToV30B(ByVal v30List As v3.DataObjectV30.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30B.Device.Address.CGroupAbbrCollection
            Dim retList As New v3.DataObjectV30B.Device.Address.CGroupAbbrCollection()
            For Each v30Data As v3.DataObjectV30.Device.Address.CGroupAbbr In v30List
                retList.Add(v30ToV30B(v30Data))
            Next
            Return retList
        End Function
        ''' <summary>
        ''' V30からの変換
        ''' </summary>
        ''' <param name="v30Data">V30のデータ</param>
        ''' <returns>V30Bのデータ</returns>
        Public Shared Function v30ToV30B(ByVal v30Data As v3.DataObjectV30.Device.Address.CGroupAbbr) As v3.DataObjectV30B.Device.Address.CGroupAbbr
            Dim v30bDest As New v3.DataObjectV30B.Device.Address.CGroupAbbr()
            ' SetDefault runs before the field copies, so anything not assigned below keeps its
            ' default, notably the edit flag on this path.
            v30bDest.SetDefault(True)
            v30bDest.GroupAbbrNo = v30Data.GroupAbbrNo
            v30bDest.Name = v30Data.Name
            v30bDest.SendGroup = v30Data.SendGroup
            ' A fresh number list replaces whatever SetDefault put there, so the target never
            ' holds the source's list object; the member numbers are then added one by one as
            ' strings in source order, duplicates included.
            v30bDest.AbbrNoList = New v3.DataObjectV30B.Device.Address.Parameter.CAbbrNoList()
            For Each abbrNo As String In v30Data.AbbrNoList
                v30bDest.AbbrNoList.Add(abbrNo)
            Next
            v30bDest.Model = v30Data.Model
            ' Member access on v30bDest.ReferLicence assumes the defaulted target already holds a
            ' ReferLicence object; the three values are copied individually onto it rather than by
            ' sharing the source's object.
            v30bDest.ReferLicence.ReferGroupNo = v30Data.ReferLicence.ReferGroupNo
            v30bDest.ReferLicence.ReferPossibleLevel = v30Data.ReferLicence.ReferPossibleLevel
            v30bDest.ReferLicence.UseReferLicence = v30Data.ReferLicence.UseReferLicence
            Return v30bDest
        End Function
#End Region '無印の変換

#Region "V20.3からV30への変換"
        ''' <summary>
        ''' V20.3からの変換
        ''' </summary>
        ''' <param name="v23List">V20.3のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v23toV30(ByVal v23List As v2.DataObjectV23.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim retList As New v3.DataObjectV30.Device.Address.CGroupAbbrCollection()
            For Each v23Data As v2.DataObjectV23.Device.Address.CGroupAbbr In v23List
                retList.Add(v23toV30(v23Data))
            Next
            Return retList
        End Function
        ''' <summary>
        ''' V20.3からの変換
        ''' </summary>
        ''' <param name="v23Data">V20.3のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v23toV30(ByVal v23Data As v2.DataObjectV23.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim v30Dest As New v3.DataObjectV30.Device.Address.CGroupAbbr()
            v30Dest.SetDefault(True)
            v30Dest.GroupAbbrNo = v23Data.GroupAbbrNo
            v30Dest.Name = v23Data.Name
            v30Dest.SendGroup = v23Data.SendGroup
            ' As in the V30B path, a new list is built and filled with the source's numbers in
            ' order; a Nothing source list would throw when enumerated.
            v30Dest.AbbrNoList = New v3.DataObjectV30.Device.Address.Parameter.CAbbrNoList()
            For Each abbrNo As String In v23Data.AbbrNoList
                v30Dest.AbbrNoList.Add(abbrNo)
            Next
            v30Dest.Model = v23Data.Model
            ' The two EEditFlag enums are separate types, so the flag is mapped by name. Only
            ' Modified (to be written) is carried over, and any other source value leaves the default flag in place.
            If v23Data.EditFlag = v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified Then
                v30Dest.EditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
            Return v30Dest
        End Function
#End Region 'V20.3からV30への変換

#Region "V20からV30への変換"
        ''' <summary>
        ''' V20からの変換
        ''' </summary>
        ''' <param name="v20List">V20のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v20toV30(ByVal v20List As v2.DataObject.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim retList As New v3.DataObjectV30.Device.Address.CGroupAbbrCollection()
            For Each v20Data As v2.DataObject.Device.Address.CGroupAbbr In v20List
                retList.Add(v20toV30(v20Data))
            Next
            Return retList
        End Function
        ''' <summary>
        ''' V20からの変換
        ''' </summary>
        ''' <param name="v20Data">V20のデータ</param>
        ''' <returns>V30のデータ</returns>
        Public Shared Function v20toV30(ByVal v20Data As v2.DataObject.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim v30Dest As New v3.DataObjectV30.Device.Address.CGroupAbbr()
            ' The V20 path copies the same number, name, send-group and member fields as V20.3 but
            ' never assigns Model, so the result keeps the model value from SetDefault.
            v30Dest.SetDefault(True)
            v30Dest.GroupAbbrNo = v20Data.GroupAbbrNo
            v30Dest.Name = v20Data.Name
            v30Dest.SendGroup = v20Data.SendGroup
            v30Dest.AbbrNoList = New v3.DataObjectV30.Device.Address.Parameter.CAbbrNoList()
            For Each abbrNo As String In v20Data.AbbrNoList
                v30Dest.AbbrNoList.Add(abbrNo)
            Next
            ' The edit flag is mapped exactly as in the V20.3 path, here reading this path's own
            ' V20 enum type.
            If v20Data.EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified Then
                v30Dest.EditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
            Return v30Dest
        End Function
#End Region 'V20からV30への変換
    End Class
End Namespace
