' Holds three strings for the platen: PaperExist, Open and TemporaryRescue. It can duplicate or
' compare them. Each backing field starts as an empty string, so Copy and Equals can call members
' on the values of a new instance. Copy assigns all three into a fresh object. Equals checks them
' in declaration order and returns False at the first one that differs.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' CPlaten class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.PartStatus")> _
Public Class CPlaten
    ''' <summary>
    ''' Empty by default rather than Nothing, because Equals calls PaperExist.Equals on this object.
    ''' The same holds for the two fields below.
    ''' </summary>
    Private myPaperExist As String = ""
    Public Property PaperExist() As String
        Get
            Return Me.myPaperExist
        End Get
        Set(ByVal Value As String)
            Me.myPaperExist = Value
        End Set
    End Property

    Private myOpen As String = ""
    Public Property Open() As String
        Get
            Return Me.myOpen
        End Get
        Set(ByVal Value As String)
            Me.myOpen = Value
        End Set
    End Property

    Private myTemporaryRescue As String = ""
    Public Property TemporaryRescue() As String
        Get
            Return Me.myTemporaryRescue
        End Get
        Set(ByVal Value As String)
            Me.myTemporaryRescue = Value
        End Set
    End Property
    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CPlaten
        ' Copies only these three properties. A property added later also has to be added here and
        ' in Equals, or copies and comparisons will silently ignore it.
        Dim newObject As CPlaten = New CPlaten()
        With newObject
            .PaperExist = Me.PaperExist
            .Open = Me.Open
            .TemporaryRescue = Me.TemporaryRescue
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean
        ' objInfo is read without a Nothing check, so callers must pass a real instance.
        With objInfo
            ' The comparison is ordinal and case-sensitive. Values "A" and "a" make the method
            ' return False here, before Open is checked.
            If Not (Me.PaperExist.Equals(.PaperExist)) Then
                Return False
            End If
            If Not (Me.Open.Equals(.Open)) Then
                Return False
            End If
            If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
