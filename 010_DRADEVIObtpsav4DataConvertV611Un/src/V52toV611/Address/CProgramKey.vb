' Converts V52 program keys to V611, keeping every entry in order. Each entry is built from
' defaults, filled by a reflection transfer, and then given the EditFlag mapped by
' Common.CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Namespace V52toV611.Address

    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV611.Device.Address.CProgramKeyCollection

            For Each item As DataObjectV52.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
            Dim dest As New DataObjectV611.Device.Address.CProgramKey

            '2016/06/01 AB対応 START
            dest.SetDefault(True)
            ' The transfer runs after SetDefault so copied values replace the defaults, and
            ' EditFlag comes last so the mapped value is the one kept.
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '2016/06/01 AB対応 E N D

            Return dest
        End Function

    End Class

End Namespace
