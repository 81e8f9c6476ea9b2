' Holds two strings for one output tray, Type and Status, and can duplicate or compare them. Both
' backing fields start as empty strings. Equals relies on that, because it calls String.Equals on
' this object's own values. Copy fills a new instance field by field. Equals compares the two
' values in order and returns at the first difference.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' COutputTray class.
''' </summary> 
<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class COutputTray

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, because Equals calls a method on this value.
    ''' Setting Nothing here would break that call.
    ''' </summary>
    Private myType As String = ""
    ''' <summary>
    ''' Type Property.
    ''' </summary> 
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    Private myStatus As String = ""
    ''' <summary>
    ''' Status Property.
    ''' </summary> 

    Public Property Status() As String
        Get
            Return Me.myStatus
        End Get
        Set(ByVal Value As String)
            Me.myStatus = Value
        End Set
    End Property
    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As COutputTray
        Dim newObject As COutputTray = New COutputTray()
        With newObject
            ' Strings are immutable, so handing over the same references still gives a copy that
            ' later setters cannot affect.
            .Type = Me.Type
            .Status = Me.Status
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean
        ' objInfo must not be Nothing, because its members are read through With with no check.
        ' The String.Equals used below is ordinal and case-sensitive, so "A" and "a" count as
        ' different.
        With objInfo

            If Not (Me.Type.Equals(.Type)) Then
                Return False
            End If

            If Not (Me.Status.Equals(.Status)) Then
                Return False
            End If

        End With
        Return True
    End Function

End Class
End Namespace
