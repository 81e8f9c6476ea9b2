Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Version

    ''' <summary>
    ''' Script Interface Version Information Object class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV41.Device.Version")> _
    Public Class COpenAPIVersionInf

        'Define variable
        Private mySupportVersion As New COpenAPISupportVersionList

        ''' <summary>
        ''' SupportVersion 
        ''' </summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                ' The getter returns the list held by this object, so items added through it
                ' change this object.
                Return mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                mySupportVersion = value
            End Set
        End Property


        ''' <summary>
        ''' Initialize all member variables.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            'Set initial value
        End Sub

        ''' <summary>
        ''' Copy itself and return.
        ''' </summary>
        ''' <returns>Return copied itself.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf

            'Define variable
            Dim versionInf As New COpenAPIVersionInf

            'Copy
            With versionInf
                ' The list's Copy copies each element through its own Copy method.
                .SupportVersion = SupportVersion.Copy
            End With

            'Return
            Return versionInf
        End Function

        ''' <summary>
        ''' Check the equivalence of the input information and its own information.
        ''' </summary>
        ''' <param name="objInfo">Device Version Information that will check the equivalence of this information.</param>
        ''' <returns>Return the equivalence.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

            'Define variable
            Dim versionInf As COpenAPIVersionInf

            'Cast
            versionInf = DirectCast(objInfo, COpenAPIVersionInf)

            'Check the equivalence
            If Not SupportVersion.Equals(versionInf.SupportVersion) Then
                Return False
            End If

            versionInf = Nothing

            ' Equality depends only on the support version list, which compares its elements one
            ' by one in order. Passing Nothing throws before this point.
            Return True
        End Function

    End Class

End Namespace
