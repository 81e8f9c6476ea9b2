' Converts V422 group speed-dial records to V521, either one item at a time or as a whole
' collection in source order with no filtering. Each item starts from V521 defaults. It then takes
' its group number, name, send group, member number list and model from the source, and its edit
' flag is mapped through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V422toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V422toV521.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection
            Dim objWork As New DataObjectV521.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV422.Device.Address.CGroupAbbr In sourceList
                objWork.Add( _
                    Convert(source))
            Next

            Return objWork
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV521.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' CAbbrNoList
            dest.AbbrNoList = New CAbbrNoList
            For Each str As String In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next

            dest.Model = source.Model
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
