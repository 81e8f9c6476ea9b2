' Converts V401 group abbreviated-address entries into V72 ones, either a whole collection at once
' or one entry at a time. The collection overload only loops, calling the single-entry overload
' for each item and keeping their order. The single-entry overload starts from V72 defaults and
' then copies each field by name.
Option Strict On

Namespace V401toV72.Address

    Public Class CGroupAbbr

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたGroupAbbrコレクションの内容を変換し返す</summary>
        ''' <param name="sourceList">[IN]変換したいGroupAbbrコレクション</param>
        ''' <returns>変換したGroupAbbrコレクション</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function Convert( _
                    ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) _
                                                        As DataObjectV72.Device.Address.CGroupAbbrCollection
            ' Every entry is converted with no filtering, and an empty source gives an empty
            ' collection.
            Dim returnValue As New DataObjectV72.Device.Address.CGroupAbbrCollection()
            For Each source As DataObjectV401.Device.Address.CGroupAbbr In sourceList
                returnValue.Add(Convert(source))
            Next

            Return returnValue
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたGroupAbbrの内容を変換し返す</summary>
        ''' <param name="source">[IN]変換したいGroupAbbr</param>
        ''' <returns>変換したGroupAbbr</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function Convert( _
                    ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim destGroupAbbr As New DataObjectV72.Device.Address.CGroupAbbr
            ' Defaults come first, so any V72 member not copied below keeps its default value.
            destGroupAbbr.SetDefault(True)
            destGroupAbbr.GroupAbbrNo = source.GroupAbbrNo
            destGroupAbbr.Name = source.Name
            destGroupAbbr.SendGroup = source.SendGroup
            ' The number list is a new object filled with each source number in order, so the
            ' result shares no list object with the source.
            destGroupAbbr.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList()
            For Each abbrNo As String In source.AbbrNoList
                destGroupAbbr.AbbrNoList.Add(abbrNo)
            Next
            destGroupAbbr.Model = source.Model
            ' All three reference-licence settings are taken from the source here, whereas
            ' CAbbr.ConvertItem fixes the use mode and group number for single entries.
            destGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            destGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' 編集状態フラグ
            destGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destGroupAbbr
        End Function

    End Class
End Namespace
