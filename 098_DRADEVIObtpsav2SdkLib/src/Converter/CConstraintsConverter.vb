Namespace Converter
    ''' <summary>
    ''' Constraints data conversion processing class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConstraintsConverter

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (constraints of one trigger key): the copy is added
        ''' to dest under triggerKey.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub SetToConstraintsListFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cGetConstraintsInfOPData, ByVal dest As DataObject.Device.CConstraintsDataList, ByVal triggerKey As String)
            Dim inf As New DataObject.Device.Constraints.CConstraintsDataInf
            inf = CType(CFromSdkConverter.CopyToDataObject(source, inf), DataObject.Device.Constraints.CConstraintsDataInf)
            inf.TriggerKey = triggerKey
            dest.Add(inf)
        End Sub

    End Class
End Namespace
