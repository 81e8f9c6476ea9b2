Imports SrcCProgramKey = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
Imports SrcCProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
Imports DstCProgramKey = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey
Imports DstCProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV65.Common.CCommon

Namespace V74toV65.Address
    ''' <summary>
    ''' Converts V74 program keys to V65 one for one by reflection; nothing is filtered.
    ''' </summary>
    Public Class CProgramKey

#Region "Convert Object Convert Many Object Function"

        ''' <summary>
        '''  Create v65 Program key Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="sourceList">Program key Address Abraviation List V74. <see cref="SrcCProgramKeyCollection"/></param>
        ''' <returns>Program Key Address Abraviation List V65. <see cref="DstCProgramKeyCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As SrcCProgramKeyCollection) As DstCProgramKeyCollection
            Dim destList As New DstCProgramKeyCollection
            ' Loop 1
            For Each item As SrcCProgramKey In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function
        ''' <summary>
        '''  Create v65 Program key Address Abraviation List From v69 Data
        ''' </summary>
        ''' <param name="source">Program key Address Abraviation List V74. <see cref="SrcCProgramKey"/></param>
        ''' <returns>Program Key Address Abraviation List V65. <see cref="DstCProgramKey"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As SrcCProgramKey) As DstCProgramKey
            Dim objDest As Object
            Dim dest As New DstCProgramKey
            ' Defaults are set before Transfer so that members it does not fill keep their V65
            ' values.
            dest.SetDefault(True)
            ' objDest and dest refer to the same instance. dest is what gets returned, so
            ' Transfer's values must land in that instance.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Set after Transfer so the flag always comes from GetEditFlag.
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region
    End Class
End Namespace
