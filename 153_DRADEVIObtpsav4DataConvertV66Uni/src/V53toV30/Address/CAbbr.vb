' Converts V53 address abbreviations to V30 by two routes. CreateCollection, MoveCollection and
' ConvertItem chain the V53-to-V31 and V31-to-V30 converters. The two Convert overloads build V30
' objects directly by reflection, with no V31 step; the collection overload calls the single-item
' one for each entry.
Imports DRADEVIO.bt.psa

Namespace V53toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            '-----------------------------------------------------------
            'V53V31
            '-----------------------------------------------------------
            Dim oTmpV40List As v3.DataObjectV31.Device.Address.CAbbrCollection = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)

            '-----------------------------------------------------------
            'V31V30
            '-----------------------------------------------------------
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(oTmpV40List)
        End Function
        ''' <summary>
        ''' The whole source collection goes through V31 first. destList and intStartIndex are used
        ''' only by the V31-to-V30 step, whose Integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            '-----------------------------------------------------------
            'V53V31
            '-----------------------------------------------------------
            Dim oTmpV40List As v3.DataObjectV31.Device.Address.CAbbrCollection = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)

            '-----------------------------------------------------------
            'V31V30
            '-----------------------------------------------------------
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(oTmpV40List, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' The first stage gets Nothing as destination. The caller's dest, passed ByRef, goes only
        ''' to the V31-to-V30 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            '-----------------------------------------------------------
            'V53V31
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV31.Device.Address.CAbbr = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, Nothing)

            '-----------------------------------------------------------
            'V31V30
            '-----------------------------------------------------------
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(oTmpV40, dest)
        End Function
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oList As New v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oItem As v4.DataObjectV53.Device.Address.CAbbr

            ' Items are added in source order. An empty source gives an empty collection, and a
            ' Nothing source makes For Each throw.
            For Each oItem In sourceList
                oList.Add(CAbbr.Convert(oItem))
            Next

            Return oList
        End Function
        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim oObj As Object
            Dim oTmp As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before the reflective copy, so the transfer overwrites them and
            ' members it does not set keep their defaults.
            oTmp.SetDefault(True)
            ' oObj refers to the same instance as oTmp, and oTmp is what the method returns.
            oObj = oTmp
            CTransferByReflection.Transfer(source, oObj)
            ' EditFlag is set after the transfer, so the GetEditFlag value replaces anything the
            ' transfer wrote there.
            oTmp.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return oTmp
        End Function
    End Class
End Namespace
