Namespace Address.Parameter

    ''' <summary>
    ''' TintBlockWatermark
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CTintBlockWatermark


#Region "functions of property"
#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTintBlockWatermark
            ' The class has no fields, so a copy is just a new instance.
            Dim myTintBlockWatermark As New CTintBlockWatermark()
            With myTintBlockWatermark
            End With
            Return myTintBlockWatermark
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
            With objInfo
            End With
            ' With no fields to compare, any two instances are equal, and objInfo is never
            ' dereferenced.
            Return True
        End Function
#End Region 'functions of method

    End Class 'TintBlockWatermark

End Namespace
