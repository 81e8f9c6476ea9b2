' Converts V23 address abbreviation data to v5211 in two hops. Each call first runs the V23-to-V30
' converter, then feeds its V30 output into the same-named V30-to-v5211 method. No state is kept,
' and no V30 object is returned to the caller.
Namespace V23tov5211.Address
    ''' <summary>
    ''' Any change to the V30 step must keep its output type matching the v5211 input type.
    ''' </summary>
    Public Class CAbbr

#Region "Unity to Unity"
        ''' <summary>
        ''' CAbbrCollection 
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV5211.Device.Address.CAbbrCollection

            ' A complete intermediate V30 collection is built from sourceList and then given to
            ' the v5211 CreateCollection; it is not kept afterwards.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' CAbbrCollection 
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollection</param>
        ''' <param name="destList">CAbbrCollection</param>
        ''' <param name="intStartIndex">int</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The whole sourceList is converted to V30 first; destList and intStartIndex take part
            ' only in the second hop, which also supplies the integer result.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CAbbr
        ''' </summary>
        ''' <param name="source">CAbbr</param>
        ''' <param name="dest">CAbbr</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV5211.Device.Address.CAbbr) As v4.DataObjectV5211.Device.Address.CAbbr

            ' Nothing is given as the V30 destination, so no caller object is written in the first
            ' hop; dest reaches only the v5211 converter.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
#End Region

    End Class

End Namespace
