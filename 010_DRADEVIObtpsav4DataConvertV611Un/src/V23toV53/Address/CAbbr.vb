' Converts abbreviated address entries from 2.3 to 5.3 in two stages. The v3 V23toV30 converter
' first turns the 2.3 data into a 3.0 intermediate, and the v4 V30toV53 converter then turns that
' into 5.3 data. The 3.0 object is never returned to the caller, and each method builds it fresh
' on every call.
Namespace V23toV53.Address

    Public Class CAbbr


        ''' <summary>
        ''' 任意の３０を５Ｘに変換する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function


        ''' <summary>
        ''' 任意の３０を５Ｘに変換し、移行する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The whole 3.0 collection is built before anything is moved, so an exception in this
            ' first stage stops the call before destList is passed to the v4 converter.
            Dim oConvert As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            ' The Integer returned is the v4 MoveCollection result, passed back unchanged.
            Return v4.DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(oConvert, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' 任意の３０を５Ｘに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr

            ' Nothing is passed as the stage-one destination, so the caller's dest is used only by
            ' the second stage.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(temp, dest)

        End Function

    End Class

End Namespace
