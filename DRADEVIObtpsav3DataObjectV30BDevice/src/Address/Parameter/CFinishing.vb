Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Finished class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CFinishing

        ''' <summary>
        ''' Offset
        ''' </summary>
        ''' <remarks></remarks>
        Private myOffset As String

        ''' <summary>
        ''' Cross sort
        ''' </summary>
        ''' <remarks></remarks>
        Private myCrossSort As String

        ''' <summary>
        ''' Offset between jobs
        ''' </summary>
        ''' <remarks></remarks>
        Private myOffsetBetweenJobs As String
        ''' <summary>
        ''' Face
        ''' </summary>
        ''' <remarks></remarks>

        Private myFace As String

        ''' <summary>
        ''' Staple
        ''' </summary>
        ''' <remarks></remarks>
        Private myStaple As CStaple

        ''' <summary>
        ''' Punch
        ''' </summary>
        ''' <remarks></remarks>
        Private myPunch As CPunch

        ''' <summary>
        ''' Folding
        ''' </summary>
        ''' <remarks></remarks>
        Private myFolding As CFolding
        ''' <summary>
        ''' BindCreate
        ''' </summary>
        ''' <remarks></remarks>
        Private myBindCreate As CBindCreate
        ''' <summary>
        ''' Get and set Offset
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Offset() As String
            Get
                ' Offset, CrossSort, OffsetBetweenJobs and Face are free strings with no Boolean
                ' view and no check. They start empty, and Equals compares them exactly.
                Return myOffset
            End Get

            Set(ByVal Value As String)
                myOffset = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Cross Sort
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CrossSort() As String
            Get
                Return myCrossSort
            End Get

            Set(ByVal Value As String)
                myCrossSort = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set OffsetBetweenJobs
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OffsetBetweenJobs() As String
            Get
                Return myOffsetBetweenJobs
            End Get

            Set(ByVal Value As String)
                myOffsetBetweenJobs = Value
            End Set
        End Property
        ''' <summary>
        ''' Get and set Face
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Face() As String
            Get
                Return myFace
            End Get
            Set(ByVal Value As String)
                myFace = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Staple
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Staple() As CStaple
            Get
                Return myStaple
            End Get

            Set(ByVal Value As CStaple)
                myStaple = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Punch
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch() As CPunch
            Get
                Return myPunch
            End Get

            Set(ByVal Value As CPunch)
                myPunch = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Folding
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Folding() As CFolding
            Get
                Return myFolding
            End Get

            Set(ByVal Value As CFolding)
                myFolding = Value
            End Set
        End Property
        ''' <summary>
        ''' Get and set BindCreate
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BindCreate() As CBindCreate
            Get
                Return myBindCreate
            End Get

            Set(ByVal Value As CBindCreate)
                myBindCreate = Value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myOffset = ""
            myCrossSort = ""
            myOffsetBetweenJobs = ""
            myFace = ""
            ' The four child objects exist from construction on. Copy and Equals call into them
            ' with no Nothing check, so replacing one with Nothing through a setter makes both
            ' throw NullReferenceException.
            myStaple = New CStaple()
            myPunch = New CPunch()
            myFolding = New CFolding()
            ' This class has no SetDefault, so resetting means building a new CFinishing.
            myBindCreate = New CBindCreate()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copyed Class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFinishing

            ' Instantiate CFinishing
            Dim objFinishing As New CFinishing

            ' Set processing target
            With objFinishing

                ' Copy each elements
                .Offset = Me.Offset
                .CrossSort = Me.CrossSort
                .OffsetBetweenJobs = Me.OffsetBetweenJobs
                .Face = Me.Face
                ' Each child goes through its own Copy. CFolding.Copy returns a new CFolding, so
                ' the source and the copy do not share that object.
                .Staple = Me.Staple.Copy
                .Punch = Me.Punch.Copy
                .Folding = Me.Folding.Copy
                .BindCreate = Me.BindCreate.Copy
            End With

            ' Return Value
            Return objFinishing
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFinishing) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.Offset.Equals((.Offset)) Then Return False
                ' The order only decides which difference ends the check first. All eight fields
                ' must match for the result to be True.
                If Not Me.CrossSort.Equals((.CrossSort)) Then Return False
                If Not Me.OffsetBetweenJobs.Equals((.OffsetBetweenJobs)) Then Return False
                If Not Me.Face.Equals((.Face)) Then Return False
                If Not Me.Staple.Equals((.Staple)) Then Return False
                If Not Me.Punch.Equals(.Punch) Then Return False
                ' The argument is typed CFolding, so this calls the CFolding overload, which
                ' compares Enable and Type as exact text.
                If Not Me.Folding.Equals((.Folding)) Then Return False
                If Not Me.BindCreate.Equals((.BindCreate)) Then Return False
            End With

            ' No difference is found
            Return True

        End Function
    End Class
End Namespace
