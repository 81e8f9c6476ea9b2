' Describes one paper tray. It holds an identifier, type, name, width text and media type, plus
' two nested objects for paper size and current paper level. The constructor gives every string an
' empty value and creates both nested objects, so Copy and Equals can call into them on a fresh
' tray. Copy rebuilds each nested object through its own Copy method. Equals compares the seven
' members in declaration order and hands the nested ones to their own comparisons. CTrayCollection
' calls these methods for each element.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTray

        ''' <summary>TrayID</summary>
        Private myTrayID As String
        ''' <summary>Type</summary>
        Private myType As String
        ''' <summary>Name</summary>
        Private myName As String
        ''' <summary>PaperSize</summary>
        Private myPaperSize As CTrayUnitPaperSize
        ''' <summary>Wide</summary>
        Private myWide As String
        ''' <summary>MediaType</summary>
        Private myMediaType As String
        ''' <summary>CurrentLevel</summary>
        Private myCurrentLevel As CCommonPaperCurrentLevel

#Region "Property"

        ''' <summary>TrayID</summary>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property
        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>PaperSize</summary>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                ' Returns the held CTrayUnitPaperSize itself, so changes made through it alter
                ' this tray. Use Copy to get a detached tray.
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                myPaperSize = Value
            End Set
        End Property
        ''' <summary>Wide</summary>
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property
        ''' <summary>MediaType</summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property
        ''' <summary>
        ''' The value is a CCommonPaperCurrentLevel from the imported Common namespace. Like
        ''' PaperSize, the getter returns the held object, not a copy.
        ''' </summary>
        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CCommonPaperCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Copy and Equals both need the two nested objects to be non-Nothing, so both are created
        ''' here.
        ''' </summary>
        Public Sub New()
            myTrayID = ""
            myType = ""
            myName = ""
            myPaperSize = New CTrayUnitPaperSize()
            myWide = ""
            myMediaType = ""
            myCurrentLevel = New CCommonPaperCurrentLevel()
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CTray
            Dim ret As New CTray

            With ret
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                ' CTrayUnitPaperSize.Copy returns a new object and copies its Dimension through
                ' Dimension's own Copy. The tray copy therefore holds its own paper size object.
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                ' CurrentLevel is copied through the Common type's own Copy method.
                .CurrentLevel = Me.CurrentLevel.Copy()
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The checks run TrayID, Type, Name, PaperSize, Wide,
        ''' MediaType, CurrentLevel. A tray that differs only in MediaType passes five checks and
        ''' fails the sixth.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
            With objInfo
                If Not Me.TrayID.Equals(.TrayID) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                ' Binds to the typed overload of CTrayUnitPaperSize, which compares size code,
                ' dimension and feed direction rather than references.
                If Not Me.PaperSize.Equals(.PaperSize) Then
                    Return False
                End If
                If Not Me.Wide.Equals(.Wide) Then
                    Return False
                End If
                If Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                End If
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
