' Combines a text, a photo and a graphic output profile into one XML-serializable object. The
' constructor creates all three parts, and both Copy and Equals rely on that. Copy builds a new
' holder from each part's own Copy, and Equals delegates to each part's Equals in turn, returning
' False at the first part that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COutputProfile
    #Region " フィールド "

        Private myOutputTextProfile As COutputTextProfile
        Private myOutputPhotoProfile As COutputPhotoProfile
        Private myOutputGraphicProfile As cOutputGraphicProfile
    #End Region
    #Region " プロパティ "


        Public Property OutputTextProfile() As COutputTextProfile
            Set(ByVal Value As COutputTextProfile)
                Me.myOutputTextProfile = Value
            End Set
            Get
                Return Me.myOutputTextProfile
            End Get
        End Property


        Public Property OutputPhotoProfile() As COutputPhotoProfile
            Set(ByVal Value As COutputPhotoProfile)
                Me.myOutputPhotoProfile = Value
            End Set
            Get
                Return Me.myOutputPhotoProfile
            End Get
        End Property


        Public Property OutputGraphicProfile() As cOutputGraphicProfile
            Set(ByVal Value As cOutputGraphicProfile)
                Me.myOutputGraphicProfile = Value
            End Set
            Get
                Return Me.myOutputGraphicProfile
            End Get
        End Property
    #End Region
    #Region "コンストラクター"
        Public Sub New()
            ' All three parts are created here because Copy and Equals call members on them
            ' without a Nothing check. An XmlSerializer-created instance keeps these parts when
            ' its XML omits them.
            Me.myOutputTextProfile = New COutputTextProfile
            Me.myOutputPhotoProfile = New COutputPhotoProfile
            Me.myOutputGraphicProfile = New cOutputGraphicProfile
        End Sub
    #End Region
    #Region "コピー関数"
        Public Function Copy() As COutputProfile
            Dim objInfo As New COutputProfile
            With objInfo
                ' Each part is copied through its own Copy instead of being assigned directly, so
                ' for the photo part the result is a new COutputPhotoProfile holding the same
                ' ProfileID.
                .OutputTextProfile = Me.OutputTextProfile.Copy
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy

            End With
            Return objInfo
        End Function
    #End Region
    #Region "Equalsファンクション"
        ''' <summary>
        ''' objInfo must not be Nothing, and each part's own Equals decides whether that part
        ''' matches, so for the photo part only ProfileID is compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputProfile) As Boolean
            With objInfo
                If Not Me.OutputTextProfile.Equals(.OutputTextProfile) Then
                    Return False
                End If
                If Not Me.OutputPhotoProfile.Equals(.OutputPhotoProfile) Then
                    Return False
                End If
                If Not Me.OutputGraphicProfile.Equals(.OutputGraphicProfile) Then
                    Return False
                End If
            End With
            Return True
        End Function
    #End Region
    End Class
End Namespace
