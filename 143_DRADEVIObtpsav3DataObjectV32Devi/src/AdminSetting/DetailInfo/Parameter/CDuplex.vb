Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' A class to store information of Duplex of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CDuplex

        ''' <summary>
        ''' Installed is text, not a Boolean. Nothing here converts it, so the value is kept and
        ''' compared exactly as it was set.
        ''' </summary>
        Private myInstalled As String = ""
        Private myType As String = ""

        ''' <summary>
        ''' Installed status of duplex
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' Type of duplex
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies duplex information to new CDuplex class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDuplex
            ' Both fields are strings, so the copy shares nothing that could change in place.
            Dim objInfo As New CDuplex

            With objInfo
                .Installed = Installed
                .Type = Type
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CDuplex)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean

            ' objInfo must not be Nothing. Installed is compared before Type, ordinally and
            ' case-sensitively. A Nothing field on this object throws, while a Nothing field on
            ' objInfo only makes the result False.
            With objInfo

                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                ElseIf Not Me.Type.Equals(.Type) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class
End Namespace
