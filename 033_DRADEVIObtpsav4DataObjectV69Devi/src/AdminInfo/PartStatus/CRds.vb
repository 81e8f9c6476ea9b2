' Holds two strings for this part, Modem and Controller, and can copy or compare them. Both start
' as empty strings, so Equals can call String.Equals on them straight after construction. Copy
' fills a new instance. Equals checks Modem, then Controller, and returns at the first difference.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' CRds class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class CRds

    ''' <summary>
    ''' Starts empty instead of Nothing, because Equals dereferences this value on the receiving
    ''' object.
    ''' </summary>
    Private myModem As String = ""
    Public Property Modem() As String
        Get
            Return Me.myModem
        End Get
        Set(ByVal Value As String)
            Me.myModem = Value
        End Set
    End Property

    Private myController As String = ""
    Public Property Controller() As String
        Get
            Return Me.myController
        End Get
        Set(ByVal Value As String)
            Me.myController = Value
        End Set
    End Property
    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CRds
        ' Strings are immutable, so copying the references gives a copy that later setters on
        ' either object will not affect.
        Dim newObject As CRds = New CRds()
        With newObject
            .Modem = Me.Modem
            .Controller = Me.Controller
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
        ' objInfo has no Nothing check, so the caller must supply an instance. Matching is ordinal
        ' and case-sensitive.
        With objInfo
            If Not (Me.Modem.Equals(.Modem)) Then
                Return False
            End If
            If Not (Me.Controller.Equals(.Controller)) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
