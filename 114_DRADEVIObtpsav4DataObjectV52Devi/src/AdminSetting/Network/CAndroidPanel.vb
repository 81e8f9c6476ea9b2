' Holds the panel's display method and connection timeout as strings for XML serialization. Unlike
' the other settings types, both values start from non-empty defaults. Copy and Equals work on
' these two values only.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType("AndroidPanel")>
    Public Class CAndroidPanel

        ''' <summary>
        ''' Values offered for DisplayMethod. The property accepts any string, so nothing here
        ''' limits it to these three.
        ''' </summary>
        Public Const DisplayMethod_Speed As String = "Speed"
        Public Const DisplayMethod_Standard As String = "Standard"
        Public Const DisplayMethod_Quality As String = "Quality"

        ''' <summary>
        ''' Non-empty defaults mean a new instance serializes as Speed with timeout "1", not as
        ''' empty values.
        ''' </summary>
        Private myDisplayMethod As String = DisplayMethod_Speed
        Private myConnectionTimeout As String = "1"

        Public Property DisplayMethod() As String
            Get
                Return myDisplayMethod
            End Get
            Set(ByVal value As String)
                myDisplayMethod = value
            End Set
        End Property

        Public Property ConnectionTimeout() As String
            Get
                Return myConnectionTimeout
            End Get
            Set(ByVal value As String)
                myConnectionTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' Copying
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAndroidPanel

            Dim objCopyDest As New CAndroidPanel

            With objCopyDest
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' Compare operation
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean

            ' objInfo must not be Nothing. Both values are compared ordinally and
            ' case-sensitively, so "speed" does not match DisplayMethod_Speed.
            With objInfo

                If Not Me.DisplayMethod.Equals(.DisplayMethod) Then Return False
                If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then Return False

            End With

            Return True

        End Function


    End Class
End Namespace
