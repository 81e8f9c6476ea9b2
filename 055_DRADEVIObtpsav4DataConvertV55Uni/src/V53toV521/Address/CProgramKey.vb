Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V53toV521.Address
    ''' <summary>
    ''' Converts program keys to the older format by copying fields through reflection, and every
    ''' key is kept.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Convert of program key list.
        ''' </summary>
        ''' <param name="sourceList">The object of source program key list.</param>
        ''' <returns>The object of dest program key list.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV521.Device.Address.CProgramKeyCollection()

            For Each SourceProgramKey As DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(SourceProgramKey))
            Next

            Return (destList)

        End Function

        ''' <summary>
        ''' Convert of program key.
        ''' </summary>
        ''' <param name="source">The object of source program key.</param>
        ''' <returns>The object of dest program key.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
            Dim destObject As Object
            Dim dest As New DataObjectV521.Device.Address.CProgramKey()

            ' Defaults are set first so properties the transfer does not set keep their default
            ' values.
            dest.SetDefault(True)

            destObject = dest
            CTransferByReflection.Transfer(source, destObject)

            ' This is set after the transfer so the mapped edit state replaces whatever the
            ' transfer copied.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)

        End Function

    End Class
End Namespace
