Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Version

    ''' <summary>
    ''' Script Interface Support Version Information Object class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV41.Device.Version")> _
    Public Class COpenAPISupportVersion

        'Define variable
        Private myImplementVersion As New CCommonImplementVersion
        ''' <summary>
        ''' Both fields start as new instances, so a fresh object can be copied and compared. If a
        ''' setter assigns Nothing, Copy and Equals throw.
        ''' </summary>
        Private myProtocolVersion As New CCommonVersion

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
        ''' ProtocolVersion 
        ''' </summary>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal value As CCommonVersion)
                myProtocolVersion = value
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
        Public Function Copy() As COpenAPISupportVersion

            'Define variable
            Dim SupportVersion As New COpenAPISupportVersion

            'Copy
            With SupportVersion
                ' Each part comes from its own Copy method, not from the field reference held
                ' here.
                .ImplementVersion = ImplementVersion.Copy
                .ProtocolVersion = ProtocolVersion.Copy
            End With

            'Return
            Return SupportVersion
        End Function

        ''' <summary>
        ''' Check the equivalence of the input information and its own information.
        ''' </summary>
        ''' <param name="objInfo">Device Version Information that will check the equivalence of this information.</param>
        ''' <returns>Return the equivalence.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            'Define variable
            Dim SupportVersion As COpenAPISupportVersion

            'Cast
            SupportVersion = DirectCast(objInfo, COpenAPISupportVersion)

            'Check the equivalence
            If Not ImplementVersion.Equals(SupportVersion.ImplementVersion) Then
                ' ImplementVersion is checked before ProtocolVersion, and the first mismatch
                ' returns False. Passing Nothing throws, because its members are read without a
                ' check.
                Return False
            End If
            If Not ProtocolVersion.Equals(SupportVersion.ProtocolVersion) Then
                Return False
            End If

            SupportVersion = Nothing

            ' Reached only when both parts matched.
            Return True
        End Function

    End Class

End Namespace
