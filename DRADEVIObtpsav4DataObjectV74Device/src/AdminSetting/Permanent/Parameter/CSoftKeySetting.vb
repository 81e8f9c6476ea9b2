Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Soft key setting of the operation panel: the slide menu, ten key and zoom display
    ''' switches, the slide menu theme, and the soft key list (empty until filled from the device
    ''' or by the caller).
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSoftKeySetting

        Private mySlideMenu As String = ""
        Private myTenkey As String = ""
        Private myZoomDisplay As String = ""
        Private mySlideMenuTheme As String = ""
        Private mySoftkeyList As New CSoftKeyCollection

        Public Property SlideMenu() As String
            Get
                Return Me.mySlideMenu
            End Get
            Set(ByVal value As String)
                Me.mySlideMenu = value
            End Set
        End Property

        Public Property Tenkey() As String
            Get
                Return Me.myTenkey
            End Get
            Set(ByVal value As String)
                Me.myTenkey = value
            End Set
        End Property

        Public Property ZoomDisplay() As String
            Get
                Return Me.myZoomDisplay
            End Get
            Set(ByVal value As String)
                Me.myZoomDisplay = value
            End Set
        End Property

        Public Property SlideMenuTheme() As String
            Get
                Return Me.mySlideMenuTheme
            End Get
            Set(ByVal value As String)
                Me.mySlideMenuTheme = value
            End Set
        End Property

        Public Property SoftkeyList() As CSoftKeyCollection
            Get
                Return Me.mySoftkeyList
            End Get
            Set(ByVal value As CSoftKeyCollection)
                Me.mySoftkeyList = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CSoftKeySetting
            Dim objNewInstance As New CSoftKeySetting
            With objNewInstance
                .SlideMenu = Me.SlideMenu
                .Tenkey = Me.Tenkey
                .ZoomDisplay = Me.ZoomDisplay
                .SlideMenuTheme = Me.SlideMenuTheme
                .SoftkeyList = Me.SoftkeyList.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Exact text compare of the four switches, then the key list in order. objInfo must not
        ''' be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSoftKeySetting) As Boolean
            With objInfo
                If Not Me.SlideMenu.Equals(.SlideMenu) Then Return False
                If Not Me.Tenkey.Equals(.Tenkey) Then Return False
                If Not Me.ZoomDisplay.Equals(.ZoomDisplay) Then Return False
                If Not Me.SlideMenuTheme.Equals(.SlideMenuTheme) Then Return False
                If Not Me.SoftkeyList.Equals(.SoftkeyList) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
