' Holds the settings of a parallel interface as four strings: enable flag, mode, product ID and
' timeout, serialized under the InterfaceSetting XML namespace. Copy assigns each string to a new
' instance. Equals compares the same four in the same order and returns at the first difference.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        ''' <summary>
        ''' Fields start empty so Equals can call String.Equals on them; a property set to Nothing
        ''' makes Equals throw on that field.
        ''' </summary>
        Private myEnable As String = ""
        Private myMode As String = ""
        Private myProductID As String = ""
        ''' <summary>
        ''' TimeOut is a string, so its value is neither parsed nor range-checked here, and "30" and
        ''' "30 " differ in Equals.
        ''' </summary>
        Private myTimeOut As String = ""


        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return (myMode)
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return (myProductID)
            End Get
            Set(ByVal value As String)
                myProductID = value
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
        Public Function Copy() As CParallel

            ' Direct assignment is enough because every member is an immutable string.
            Dim objCopyDest As New CParallel
            With objCopyDest
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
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
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean

            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so Enable
            ' "true" against "True" returns False.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Mode.Equals(.Mode) = False Then
                    Return False
                End If

                If Me.ProductID.Equals(.ProductID) = False Then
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
