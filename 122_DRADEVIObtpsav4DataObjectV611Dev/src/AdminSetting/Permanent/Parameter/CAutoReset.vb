Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' When the FuncValue is set to "Yes", the FuncValue is always reset
''' when the Copy, Scan, Fax and Box function is ended.
''' It is reset to the original value when power is turned on.
''' </summary>
''' <remarks></remarks>
Public Class CAutoReset

#Region "Constructor"
    Public Sub New()
        ' One CReset per function. All four are created here because Copy and Equals call into
        ' each of them without a Nothing check.
        myCopy = New CReset
        myScan = New CReset
        myFax = New CReset
        myBox = New CReset
    End Sub

#End Region

#Region "Function"
    ''' <summary>
    ''' Do coping the current object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAutoReset
        Dim objNewObj As New CAutoReset
        With objNewObj
            ' Each CReset goes through its own Copy instead of sharing the reference with this
            ' record.
            .CopyInfo = Me.CopyInfo.Copy()
            .Scan = Me.Scan.Copy()
            .Fax = Me.Fax.Copy()
            .Box = Me.Box.Copy()
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Check if the current object is equal to the input object
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAutoReset) As Boolean
        ' objInfo must be non-Nothing. The first function whose setting differs returns False.
        With objInfo
            If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
            If Not Me.Scan.Equals(.Scan) Then Return False
            If Not Me.Fax.Equals(.Fax) Then Return False
            If Not Me.Box.Equals(.Box) Then Return False

        End With
        equals = True
    End Function

#End Region

#Region "Properties"
    Private myCopy As CReset
    Private myScan As CReset
    Private myFax As CReset
    Private myBox As CReset

    ''' <summary>
    ''' Containing setting data of "Auto Clear" for Copy Basic Screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CopyInfo() As CReset
        Get
            ' The property is named CopyInfo because a property cannot share the name of the Copy
            ' function in the same class. The field keeps the name myCopy.
            Return Me.myCopy
        End Get
        Set(ByVal Value As CReset)
            Me.myCopy = Value
        End Set
    End Property
    ''' <summary>
    ''' Containing setting data of "Auto Clear" for Scan Basic Screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Scan() As CReset
        Get
            Return Me.myScan
        End Get
        Set(ByVal Value As CReset)
            Me.myScan = Value
        End Set
    End Property
    ''' <summary>
    ''' Containing setting data of "Auto Clear" for Fax Basic Screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Fax() As CReset
        Get
            Return Me.myFax
        End Get
        Set(ByVal Value As CReset)
            Me.myFax = Value
        End Set
    End Property
    ''' <summary>
    ''' Containing setting data of "Auto Clear" for Box Basic Screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Box() As CReset
        Get
            Return Me.myBox
        End Get
        Set(ByVal Value As CReset)
            Me.myBox = Value
        End Set
    End Property

#End Region

End Class
End Namespace
