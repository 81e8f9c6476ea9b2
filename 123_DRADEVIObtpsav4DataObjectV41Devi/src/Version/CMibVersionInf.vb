Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Version

    ''' <summary>
    ''' Script Interface Version Information Object class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV41.Device.Version")> _
    Public Class CMibVersionInf


        'Define variable
        Private myVersion As New CCommonVersion
        ''' <summary>
        ''' Each field starts as a new instance, so a fresh object can be copied and compared at
        ''' once. If a setter assigns Nothing, Copy and Equals throw.
        ''' </summary>
        Private myImplementVersion As New CCommonImplementVersion
        Private mySupportVersion As New CCommonSupportVersionList

        ''' <summary>
        ''' CCommonVersion 
        ''' </summary>
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                myVersion = value
            End Set
        End Property
        ''' <summary>
        ''' ImplementVersion 
        ''' </summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property
        ''' <summary>
        ''' SupportVersion 
        ''' </summary>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As CCommonSupportVersionList)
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
        Public Function Copy() As CMibVersionInf

            'Define variable
            Dim versionInf As New CMibVersionInf

            'Copy
            With versionInf
                ' Each member is taken from its own Copy method rather than from the field
                ' reference held here.
                .Version = Version.Copy
                .ImplementVersion = ImplementVersion.Copy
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
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean

            'Define variable
            Dim versionInf As CMibVersionInf

            'Cast
            versionInf = DirectCast(objInfo, CMibVersionInf)

            'Check the equivalence
            If Not Version.Equals(versionInf.Version) Then
                Return False
            End If
            ' Members are compared in the order Version, ImplementVersion, SupportVersion, and the
            ' first mismatch returns False. Passing Nothing throws here rather than returning
            ' False, because the cast keeps Nothing and its members are then read.
            If Not ImplementVersion.Equals(versionInf.ImplementVersion) Then
                Return False
            End If
            If Not SupportVersion.Equals(versionInf.SupportVersion) Then
                Return False
            End If

            versionInf = Nothing

            ' Reached only when all three members matched.
            Return True
        End Function

    End Class

End Namespace
