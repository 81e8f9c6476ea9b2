Imports m_Nsrc = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports m_N = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV31.Address
Imports m_NV31V30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V31toV30.Address

Imports kcmn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity
Imports klst = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V34toV30.Address
Imports ksrc = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports kdes = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V55toV30.Address

''' <summary>
''' CGroupAbbr
''' </summary>
Public Class CGroupAbbr

#Region "convert collection"
    
#Region "convert item"

    ''' <summary>
    ''' Convert => V30 format
    ''' </summary>
    ''' <param name="sourceList">a list order </param>
    ''' <returns>a list CDES</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As m_Nsrc.CGroupAbbrCollection) As kdes.CGroupAbbrCollection
        Dim oV31 As ksrc.CGroupAbbrCollection = New ksrc.CGroupAbbrCollection()
        ' Two stages: V55 to V31, then V31 to V30. The V31 collection from the first stage is
        ' passed straight to the second.
        oV31 = m_N.CGroupAbbr.Convert(sourceList)
        Return m_NV31V30.CGroupAbbr.Convert(oV31)
    End Function ' Convert

    ''' <summary>
    ''' Convert => V30 format
    ''' </summary>
    ''' <param name="source">a group abbr  v55</param>
    ''' <returns>a group abbr  v30</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As m_Nsrc.CGroupAbbr) As kdes.CGroupAbbr
        ' A single group uses the same V31 intermediate as the list conversion, through the same
        ' two stages.
        Dim oV31 As ksrc.CGroupAbbr = m_N.CGroupAbbr.Convert(source)
        Return m_NV31V30.CGroupAbbr.Convert(oV31)
    End Function ' Convert

#End Region 'convert item

#End Region 'convert collection

End Class ' CGroupAbbr


End Namespace
