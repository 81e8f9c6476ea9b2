' Converts V53 group abbreviation entries into V521 ones, singly or as a whole collection, with
' every field copied by name rather than through reflection. The collection overload keeps all
' items in order. Each item begins with SetDefault(True), receives its number, name, send group,
' member list, model and reference-licence values, and finally the edit flag translated by
' Common.CCommon.GetEditFlag.
Imports System

Namespace V53toV521.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' CGroupAbbrCollection クラスを新バージョンに変換するメソッド
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection
            Dim aList As New DataObjectV521.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                aList.Add(Convert(source))
            Next
            Return aList
        End Function

        ''' <summary>
        ''' CGroupAbbr クラスを新バージョンに変換するメソッド
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
            Convert = New DataObjectV521.Device.Address.CGroupAbbr
            '共通プロパティの状態を継承、初期化しておく 
            Convert.SetDefault(True)

            'GroupAbbrNo
            Convert.GroupAbbrNo = source.GroupAbbrNo
            'Name
            Convert.Name = source.Name
            'SendGroup
            Convert.SendGroup = source.SendGroup
            'AbbrNoList
            Convert.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList()
            ' The member numbers are copied into a newly built CAbbrNoList in the same order, so
            ' the converted group holds its own list rather than the source's.
            For Each abbrNo As String In source.AbbrNoList
                Convert.AbbrNoList.Add(abbrNo)
            Next
            'Model
            Convert.Model = source.Model
            'ReferLicence
            Convert.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' All three reference-licence values are taken from the source and written into the
            ' ReferLicence object the new group already holds.
            Convert.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            Convert.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence '0x020A bug No.1289

            Convert.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End Function
    End Class
End Namespace
