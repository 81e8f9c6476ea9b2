Imports m_Nsrc = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports m_N = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV31.Address
Imports m_NV31V30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V31toV30.Address

Imports kcmn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity
Imports klst = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V34toV30.Address
Imports ksrc = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports kdes = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V55toV30.Address

''' <summary>
''' CAbbr
''' </summary>
Public Class CAbbr

#Region "convert collection"
    
#Region "a. Collection"
    ''' <summary>
    ''' A. Copy : Create List
    ''' </summary>
    ''' <param name="sourceList">a source list: note that source list has IList format</param>
    ''' <returns>a cdes CDes object</returns>
    Public Shared Function CreateCollection(ByVal sourceList As m_Nsrc.CAbbrCollection) As kdes.CAbbrCollection
        ' Two stages: V55 to V31, then V31 to V30.
        Dim o As ksrc.CAbbrCollection = m_N.CAbbr.CreateCollection(sourceList)
        Return m_NV31V30.CAbbr.CreateCollection(o)
    End Function ' CreateCollection 

    ''' <summary>
    ''' B. add List
    ''' <param name="sourceList">a source list</param>
    ''' <param name="destList">a dest list</param>
    ''' <param name="intStartIndex">start index</param>
    ''' <returns>end index</returns>
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As m_Nsrc.CAbbrCollection, ByRef destList As kdes.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The source is fully converted to V31 before anything is added to destList from
        ' intStartIndex. The V31 to V30 result is returned unchanged.
        Dim o As ksrc.CAbbrCollection = m_N.CAbbr.CreateCollection(sourceList)
        Return m_NV31V30.CAbbr.MoveCollection(o, destList, intStartIndex)
    End Function ' MoveCollection

#End Region 'A. Collection

#Region "b. item"

    ''' <summary>
    ''' A. Convert => v30
    ''' </summary>
    ''' <param name="source">a source</param>
    ''' <param name="dest">ref destination</param>
    ''' <returns></returns>
    Public Shared Function ConvertItem(ByVal source As m_Nsrc.CAbbr, ByRef dest As kdes.CAbbr) As kdes.CAbbr
        ' dest is given only to the V31 to V30 step. The V55 to V31 step gets Nothing and produces
        ' a new V31 object.
        Dim oV31 As ksrc.CAbbr = m_N.CAbbr.ConvertItem(source, Nothing)
        Return m_NV31V30.CAbbr.ConvertItem(oV31, dest)
    End Function ' ConvertItem

    ''' <summary>
    ''' Convert => V30 format
    ''' </summary>
    ''' <param name="sourceList">a list order array</param>
    ''' <returns>a list CDES</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As m_Nsrc.CAbbrCollection) As kdes.CAbbrCollection
        Dim destList As kdes.CAbbrCollection = New kdes.CAbbrCollection()
        Dim oItem As m_Nsrc.CAbbr
        ' A Nothing sourceList throws here, and an empty one gives an empty collection. Items take
        ' the reflection path below, not the V31 route used by CreateCollection.
        For Each oItem In sourceList
            destList.Add(Convert(oItem))
        Next
        Return destList
    End Function ' Convert

    ''' <summary>
    ''' Convert => V30 format
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As m_Nsrc.CAbbr) As kdes.CAbbr
        Dim oDest As Object
        Dim dest As kdes.CAbbr = New kdes.CAbbr
        ' Defaults are applied first; the transfer then overwrites whatever it copies from source.
        dest.SetDefault(True)
        oDest = dest
        CTransferByReflection.Transfer(source, oDest)
        ' This is set after the transfer, so the GetEditFlag value is the one kept, whatever the
        ' transfer copied.
        dest.EditFlag = kcmn.V55toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function ' Convert

#End Region 'b. item

#End Region 'convert collection

End Class ' CAbbr


End Namespace
