' Holds three nested setting objects: storage function, client function and group settings. The
' constructor creates all three, so a new instance never has a Nothing child. Copy builds a fresh
' instance and replaces each child with the result of that child's own Copy. Equals compares the
' three children in a fixed order through their own Equals methods. Neither method checks for
' Nothing, so both rely on every child staying assigned.
Namespace AdminSetting.Permanent
''' <summary>
''' Ubiquitous PrintSetting
''' </summary>
''' <remarks></remarks>
Public Class CUbiquitousPrintSetting

#Region "Constructor"
    ''' <summary>
    ''' Ubiquitous PrintSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' All three children are created here because Copy and Equals dereference them without
        ' checks. A child set to Nothing later would raise NullReferenceException in either
        ' method.
        myStorageFuncSetting = New Parameter.CStorageFuncSetting
        myClientFuncSetting = New Parameter.CClientFuncSetting
        myGroupSetting = New Parameter.CGroupSetting
    End Sub
#End Region

#Region "Function"

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CUbiquitousPrintSetting
        ' The new instance first gets default children from its own constructor. The With block
        ' then overwrites each of them with a copy of this object's matching child.
        Dim objNewObj As New CUbiquitousPrintSetting

        With objNewObj
            .StorageFuncSetting = Me.StorageFuncSetting.Copy()
            .ClientFuncSetting = Me.ClientFuncSetting.Copy()
            .GroupSetting = Me.GroupSetting.Copy()
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean

        ' A Nothing argument raises NullReferenceException at the first member access. Checks stop
        ' at the first unequal child, so later children are not compared at all. This method is
        ' not an override, so comparisons made through Object, such as by collections, use
        ' reference equality and do not reach it.
        With objInfo
            If Not Me.StorageFuncSetting.Equals(.StorageFuncSetting) Then Return False
            If Not Me.ClientFuncSetting.Equals(.ClientFuncSetting) Then Return False
            If Not Me.GroupSetting.Equals(.GroupSetting) Then Return False

        End With
        Return True
    End Function

#End Region

#Region "Properties"


    Private myStorageFuncSetting As Parameter.CStorageFuncSetting
    Private myClientFuncSetting As Parameter.CClientFuncSetting
    Private myGroupSetting As Parameter.CGroupSetting

    ''' <summary>
    ''' Storage function setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StorageFuncSetting() As Parameter.CStorageFuncSetting
        Get
            Return myStorageFuncSetting
        End Get
        Set(ByVal Value As Parameter.CStorageFuncSetting)
            myStorageFuncSetting = Value
        End Set
    End Property


    ''' <summary>
    '''Client Function setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ClientFuncSetting() As Parameter.CClientFuncSetting
        Get
            Return myClientFuncSetting
        End Get
        Set(ByVal Value As Parameter.CClientFuncSetting)
            myClientFuncSetting = Value
        End Set
    End Property

    ''' <summary>
    '''Group setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GroupSetting() As Parameter.CGroupSetting
        Get
            Return myGroupSetting
        End Get
        Set(ByVal Value As Parameter.CGroupSetting)
            myGroupSetting = Value
        End Set
    End Property

#End Region

End Class
End Namespace
