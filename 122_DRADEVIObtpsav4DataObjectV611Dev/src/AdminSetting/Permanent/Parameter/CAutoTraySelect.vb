' Groups an enable flag, kept as a string that starts as "False", with a per-tray setting object
' and a priority tray collection. The constructor builds both children so Copy and Equals can use
' them without checks. Copy fills the new instance from each child's own Copy method. Equals
' compares the flag, the per-tray object and then the list, stopping at the first difference.
Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' AutoTray setting at User Authority for Copy function
''' </summary>
''' <remarks></remarks>
Public Class CAutoTraySelect

#Region "Constructor"
    Public Sub New()
        ' The flag is text, so the comparison in Equals is case-sensitive: "False" and "false"
        ' count as different.
        myEnable = "False"
        myEachTray = New CEachTray
        myPriorityTrayList = New CPriorityTrayCollection
    End Sub

#End Region

#Region "Function"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAutoTraySelect
        Dim objNewObj As New CAutoTraySelect
        With objNewObj
            .Enable = Me.Enable
            ' Each child is set from its own Copy call instead of this object's reference. How
            ' deep that copy goes depends on the child type.
            .EachTray = Me.EachTray.Copy()
            .PriorityTrayList = Me.PriorityTrayList.Copy()

        End With
        Return objNewObj
    End Function

    ''' <summary>
    '''  Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
        ' Passing Nothing raises NullReferenceException here. This method is not an override, so
        ' comparisons made through Object, such as by collections, use reference equality instead.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.EachTray.Equals(.EachTray) Then Return False
            If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then Return False

        End With
        Equals = True
    End Function

#End Region

#Region "Properties"

    Private myEnable As String
    Private myEachTray As CEachTray
    Private myPriorityTrayList As CPriorityTrayCollection

    ''' <summary>
    ''' AutoTray Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Each tray setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EachTray() As CEachTray
        Get
            Return myEachTray
        End Get
        Set(ByVal Value As CEachTray)
            myEachTray = Value
        End Set
    End Property

    ''' <summary>
    ''' Priority tray list
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PriorityTrayList() As CPriorityTrayCollection
        Get
            Return myPriorityTrayList
        End Get
        Set(ByVal Value As CPriorityTrayCollection)
            myPriorityTrayList = Value
        End Set
    End Property

#End Region

End Class
End Namespace
