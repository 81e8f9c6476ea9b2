' Converts Ver.6.11 abbreviated address entries to Ver.3.0 in two ways. CreateCollection,
' MoveCollection and ConvertItem go through Ver.3.1, calling the Ver.6.11-to-Ver.3.1 converter and
' then the Ver.3.1-to-Ver.3.0 one. The two Convert overloads skip Ver.3.1 and build each item from
' defaults. Each item is filled by copying members through reflection and then given a mapped edit
' flag. The collection Convert calls the item Convert once per entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV31
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31

Namespace V611toV30.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a whole new Ver.3.1 collection and converts it to a new Ver.3.0 collection; the
        ''' Ver.3.1 collection is then dropped.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim convertedSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            'To Ver3.1
            convertedSource = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31.Address.CAbbr.CreateCollection(sourceList)

            'To Ver3.0
            destList = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(convertedSource)


            Return destList
        End Function

        ''' <summary>
        ''' The Ver.3.1 CreateCollection first converts the source in full. Only the
        ''' Ver.3.1-to-Ver.3.0 MoveCollection sees destList and intStartIndex, and its count is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection _
                                , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
                                , ByVal intStartIndex As Integer _
                                ) As Integer
            Dim intCount As Integer

            Dim convertedSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            'To Ver3.1
            convertedSource = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31.Address.CAbbr.CreateCollection(sourceList)

            'To Ver3.0
            intCount = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(convertedSource, destList, intStartIndex)

            Return intCount
        End Function

        '------------------------------------------------------------------------------
        ' 機能：Convert Abbr item
        '   
        ' 戻り値：Ver3.0のAbbr
        '
        ' 引数：
        '   [IN]source  -   Ver6.11のAbbr
        '   [OUT]dest   -   Ver3.0のAbbr
        '
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr _
                                        , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
                                        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The Ver.3.1 step gets Nothing and builds a fresh item. The caller's dest is handed
            ' only to the Ver.3.1-to-Ver.3.0 step.
            Dim sourceV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing

            ' Convert to V31
            sourceV31 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31.Address.CAbbr.ConvertItem(source, Nothing)

            ' Convert to V30
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(sourceV31, dest)
        End Function

        '------------------------------------------------------------------------------
        ' 機能：Convert AbbrCollection
        '   [IN]sourceList  -   Ver6.11のAbbrCollection
        '
        ' 戻り値：New DestList
        '
        '------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Always returns a new collection with one entry per source item, in source order. An
            ' empty source gives an empty collection. A Nothing source raises
            ' NullReferenceException in the For Each.
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr In sourceList
                ' The fully qualified name resolves to this class's single-item Convert, not to a
                ' Ver.3.1 converter.
                destList.Add(DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.Address.CAbbr.Convert(sourceItem))
            Next

            Return destList
        End Function

        '------------------------------------------------------------------------------
        ' 機能：Convert Abbr item
        '   [IN]source  -   Ver6.11のAbbr
        ' 戻り値：New Abbr Item
        '
        '------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before the reflective copy, so members that Transfer leaves
            ' untouched keep their default values.
            dest.SetDefault(True)

            ' destObj refers to the same instance as dest. dest is what is returned, so only
            ' changes Transfer makes to that instance reach the caller.
            Dim destObj As Object = dest
            CTransferByReflection.Transfer(source, destObj)

            ' Set after Transfer so the mapped edit flag replaces whatever value reflection copied
            ' from the source.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
