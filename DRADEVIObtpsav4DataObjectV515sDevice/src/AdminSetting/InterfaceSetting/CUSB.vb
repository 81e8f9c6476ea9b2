' Holds the settings of a USB interface as three strings: enable flag, version and timeout. Copy
' and Equals both walk these three properties in the same order.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB




        ''' <summary>
        ''' Fields start empty, so a new instance compares equal to another new instance, and Equals
        ''' meets Nothing only if a caller sets a property to it.
        ''' </summary>
        Private myEnable As String = ""
        Private myVersion As String = ""
        Private myTimeOut As String = ""


        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return (myVersion)
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUSB

            ' Each value is an immutable string, so assignment alone is a full copy.
            Dim objCopyDest As New CUSB
            With objCopyDest
                .Enable = Me.Enable
                .Version = Me.Version
                .TimeOut = Me.TimeOut
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean

            ' objInfo must not be Nothing. Version is compared as text, so "2.0" and "2" are
            ' different, and the first mismatch returns False.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If

                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
