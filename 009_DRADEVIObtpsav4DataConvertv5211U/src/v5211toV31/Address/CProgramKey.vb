' Converts V5211 program key entries into V31 objects, either singly or as a whole collection,
' with one result per source item in the same order. Each item starts from V31 defaults, and
' CTransferByReflection then fills it from the source.
Imports tV31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace v5211toV31.Address
    Public Class CProgramKey

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(CProgramKeyCollection)]
        ''' V30[VbDoc(CProgramKeyCollection)]
        ''' V30[VbDoc(CProgramKeyCollection)]
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function Convert(ByVal sourceList As V4.DataObjectV5211.Device.Address.CProgramKeyCollection) As tV31.Device.Address.CProgramKeyCollection

            Dim retList As New tV31.Device.Address.CProgramKeyCollection

            For Each source As V4.DataObjectV5211.Device.Address.CProgramKey In sourceList
                retList.Add(Convert(source))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(source)]
        ''' V30[VbDoc(source)]
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function Convert(ByVal source As V4.DataObjectV5211.Device.Address.CProgramKey) As tV31.Device.Address.CProgramKey

            Dim ret As tV31.Device.Address.CProgramKey = _
                New tV31.Device.Address.CProgramKey()


            ' Members the reflection transfer leaves alone keep the defaults set here.
            ret.SetDefault(True)

            Dim dest As Object = ret
            CTransferByReflection.Transfer(source, dest)


            ' Assigned after the transfer, so the flag translated by GetEditFlag replaces anything
            ' the transfer wrote to EditFlag.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function

    End Class
End Namespace
