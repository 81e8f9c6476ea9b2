' Holds eight text values named for the firmware ROM names and versions of the controller, engine,
' boot and finisher. All eight start as empty strings. Copy and Equals walk the same eight
' properties, so a new property must be added in the constructor, Copy and Equals. BaseOID is a
' fixed, shared OID prefix that does not depend on any instance.
Option Explicit On


Namespace Device.Info.Parameter
    ''' <summary>
    ''' Class Name : CSystemInfo
    ''' Function   : SystemInfoを表すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemInfo


        ''' <summary>
        ''' Shared and fixed, so it can be read without an instance; every call returns the same
        ''' dotted OID text.
        ''' </summary>
        Public Shared ReadOnly Property BaseOID() As String
            Get
                Return "1.3.6.1.4.1.18334.1.1.1.5"
            End Get
        End Property

        ''' <summary>
        ''' Each property is a plain get and set over its backing field with no checks, so Nothing
        ''' can be stored and would then make Equals fail.
        ''' </summary>
        Public Property FwVerControllerRomName() As String
            Get
                Return myFwVerControllerRomName
            End Get
            Set(ByVal Value As String)
                myFwVerControllerRomName = Value
            End Set
        End Property
        Private myFwVerControllerRomName As String

        Public Property FwVerEngineRomName() As String
            Get
                Return myFwVerEngineRomName
            End Get
            Set(ByVal Value As String)
                myFwVerEngineRomName = Value
            End Set
        End Property
        Private myFwVerEngineRomName As String

        Public Property FwVerBootRomName() As String
            Get
                Return myFwVerBootRomName
            End Get
            Set(ByVal Value As String)
                myFwVerBootRomName = Value
            End Set
        End Property
        Private myFwVerBootRomName As String

        Public Property FwVerFinisherRomName() As String
            Get
                Return myFwVerFinisherRomName
            End Get
            Set(ByVal Value As String)
                myFwVerFinisherRomName = Value
            End Set
        End Property
        Private myFwVerFinisherRomName As String

        Public Property FwVerControllerRom() As String
            Get
                Return myFwVerControllerRom
            End Get
            Set(ByVal Value As String)
                myFwVerControllerRom = Value
            End Set
        End Property
        Private myFwVerControllerRom As String

        Public Property FwVerEngineRom() As String
            Get
                Return myFwVerEngineRom
            End Get
            Set(ByVal Value As String)
                myFwVerEngineRom = Value
            End Set
        End Property
        Private myFwVerEngineRom As String

        Public Property FwVerBootRom() As String
            Get
                Return myFwVerBootRom
            End Get
            Set(ByVal Value As String)
                myFwVerBootRom = Value
            End Set
        End Property
        Private myFwVerBootRom As String

        Public Property FwVerFinisherRom() As String
            Get
                Return myFwVerFinisherRom
            End Get
            Set(ByVal Value As String)
                myFwVerFinisherRom = Value
            End Set
        End Property
        Private myFwVerFinisherRom As String

        ''' <summary>
        ''' Empty Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field starts as an empty string rather than Nothing, so Equals can call
            ' String.Equals on a new instance without a null check.
            myFwVerControllerRomName = ""
            myFwVerEngineRomName = ""
            myFwVerBootRomName = ""
            myFwVerFinisherRomName = ""
            myFwVerControllerRom = ""
            myFwVerEngineRom = ""
            myFwVerBootRom = ""
            myFwVerFinisherRom = ""
        End Sub

        ''' <summary>
        ''' Strings cannot be changed in place, so assigning each value gives a copy that later
        ''' edits to this instance do not affect.
        ''' </summary>
        Public Function Copy() As CSystemInfo
            Dim objInfo As New CSystemInfo
            With objInfo
                .FwVerControllerRomName = Me.FwVerControllerRomName
                .FwVerEngineRomName = Me.FwVerEngineRomName
                .FwVerBootRomName = Me.FwVerBootRomName
                .FwVerFinisherRomName = Me.FwVerFinisherRomName
                .FwVerControllerRom = Me.FwVerControllerRom
                .FwVerEngineRom = Me.FwVerEngineRom
                .FwVerBootRom = Me.FwVerBootRom
                .FwVerFinisherRom = Me.FwVerFinisherRom
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads adds this typed comparison beside Object.Equals; a call made through an Object
        ''' reference still goes to Object.Equals, not here.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemInfo) As Boolean
            With objInfo
                ' Each check calls Equals on objInfo's value, so objInfo and its eight values must
                ' not be Nothing; the comparison is ordinal and case-sensitive, e.g. versions "A1"
                ' and "a1" differ.
                If Not .FwVerControllerRomName.Equals(Me.FwVerControllerRomName) Then Return False
                If Not .FwVerEngineRomName.Equals(Me.FwVerEngineRomName) Then Return False
                If Not .FwVerBootRomName.Equals(Me.FwVerBootRomName) Then Return False
                If Not .FwVerFinisherRomName.Equals(Me.FwVerFinisherRomName) Then Return False
                If Not .FwVerControllerRom.Equals(Me.FwVerControllerRom) Then Return False
                If Not .FwVerEngineRom.Equals(Me.FwVerEngineRom) Then Return False
                If Not .FwVerBootRom.Equals(Me.FwVerBootRom) Then Return False
                If Not .FwVerFinisherRom.Equals(Me.FwVerFinisherRom) Then Return False
            End With
            ' Reached only when all eight values match.
            Return True
        End Function
    End Class


End Namespace
