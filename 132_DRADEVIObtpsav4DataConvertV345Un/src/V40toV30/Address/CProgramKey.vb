' Converts V40 program key entries and collections to V30 through the V31 form: the V40toV31
' converter runs first and its output is the only input to the V31toV30 converter. No field
' mapping happens here, so the V30 result holds only what the V31 intermediate carries.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports CreateObject = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CellCreateObject = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address

Namespace V40toV30.Address
Public Class CProgramKey

#Region "Public Function"
    ''' ************************************************************************************************
    ''' <summary>
    ''' Convert To V30 Data
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <create>2010/03/23</create>
    ''' <update></update>
    ''' <hisotry></hisotry>
    ''' ************************************************************************************************
    Shared Function Convert(ByVal sourceList As DataObject.CProgramKeyCollection) As CreateObject.CProgramKeyCollection
        Dim ConvertedCollection As New CellCreateObject.CProgramKeyCollection
        ' The entire V40 collection becomes a V31 collection here, before any V30 object exists.
        ConvertedCollection = DataConvertV345.UnityToUnity.V40toV31.Address.CProgramKey.Convert(sourceList)
        ' The V30 collection comes solely from the V31 intermediate, so its contents depend on
        ' both conversion stages.
        Return DataConvertV345.UnityToUnity.V31toV30.Address.CProgramKey.Convert(ConvertedCollection)
    End Function

    ''' ************************************************************************************************
    ''' <summary>
    ''' Convert To V30 Data
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <create>2010/03/23</create>
    ''' <update></update>
    ''' <hisotry></hisotry>
    ''' ************************************************************************************************
    Shared Function Convert(ByVal source As DataObject.CProgramKey) As CreateObject.CProgramKey
        ' Single program keys take the same V40 to V31 to V30 route as whole collections.
        Dim ConvertedSource As CellCreateObject.CProgramKey = DataConvertV345.UnityToUnity.V40toV31.Address.CProgramKey.Convert(source)
        Return DataConvertV345.UnityToUnity.V31toV30.Address.CProgramKey.Convert(ConvertedSource)
    End Function
#End Region

End Class
End Namespace
