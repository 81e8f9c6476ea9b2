' Holds eleven notification settings for a target host, one string per event kind, as an
' XML-serializable object. The constructor sets every field to an empty string, Copy transfers
' each one to a new instance, and Equals compares them in declaration order, returning at the
' first difference. No property checks what it stores. The fields, constructor, Copy and Equals
' all list the same eleven members, so a new member must be added in all four places.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' This attribute gives the type the same XML namespace string as the other parameter classes here,
''' and XmlSerializer writes its element names into that namespace.
''' </summary>
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CTargetIpxNotifySetting

#Region "Member"
    ''' <summary>
    ''' Each field backs the property of the same name without the my prefix. None of them may be
    ''' Nothing when Equals runs, because Equals calls String.Equals on each of them.
    ''' </summary>
    Private myServiceCall As String
    Private myJam As String
    Private mySupplyPaper As String
    Private mySupplyToner As String
    Private myPmCall As String
    Private myJobEnd As String
    Private mySupplyStaple As String
    Private myFinisherOver As String
    Private myPunchDustRemove As String
    Private myColdStart As String
    Private myAuthenticationfailuer As String
#End Region

#Region "DataProperty"

    Public Property ServiceCall() As String
        Get
            Return Me.myServiceCall
        End Get
        Set(ByVal value As String)
            Me.myServiceCall = value
        End Set
    End Property

    Public Property Jam() As String
        Get
            Return Me.myJam
        End Get
        Set(ByVal value As String)
            Me.myJam = value
        End Set
    End Property

    Public Property SupplyPaper() As String
        Get
            Return Me.mySupplyPaper
        End Get
        Set(ByVal value As String)
            Me.mySupplyPaper = value
        End Set
    End Property

    Public Property SupplyToner() As String
        Get
            Return Me.mySupplyToner
        End Get
        Set(ByVal value As String)
            Me.mySupplyToner = value
        End Set
    End Property

    Public Property PmCall() As String
        Get
            Return Me.myPmCall
        End Get
        Set(ByVal value As String)
            Me.myPmCall = value
        End Set
    End Property

    Public Property JobEnd() As String
        Get
            Return Me.myJobEnd
        End Get
        Set(ByVal value As String)
            Me.myJobEnd = value
        End Set
    End Property

    Public Property SupplyStaple() As String
        Get
            Return Me.mySupplyStaple
        End Get
        Set(ByVal value As String)
            Me.mySupplyStaple = value
        End Set
    End Property

    Public Property FinisherOver() As String
        Get
            Return Me.myFinisherOver
        End Get
        Set(ByVal value As String)
            Me.myFinisherOver = value
        End Set
    End Property

    Public Property PunchDustRemove() As String
        Get
            Return Me.myPunchDustRemove
        End Get
        Set(ByVal value As String)
            Me.myPunchDustRemove = value
        End Set
    End Property

    Public Property ColdStart() As String
        Get
            Return Me.myColdStart
        End Get
        Set(ByVal value As String)
            Me.myColdStart = value
        End Set
    End Property

    Public Property Authenticationfailuer() As String
        Get
            Return Me.myAuthenticationfailuer
        End Get
        Set(ByVal value As String)
            Me.myAuthenticationfailuer = value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Starting every field at an empty string instead of Nothing lets a fresh instance go straight
    ''' into Copy or Equals without a NullReferenceException.
    ''' </summary>
    Public Sub New()
        'メンバの初期化
        Me.myServiceCall = ""
        Me.myJam = ""
        Me.mySupplyPaper = ""
        Me.mySupplyToner = ""
        Me.myPmCall = ""
        Me.myJobEnd = ""
        Me.mySupplyStaple = ""
        Me.myFinisherOver = ""
        Me.myPunchDustRemove = ""
        Me.myColdStart = ""
        Me.myAuthenticationfailuer = ""
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' インスタンス複製
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTargetIpxNotifySetting

        'インスタンス生成
        Dim objCopy As New CTargetIpxNotifySetting

        ' Strings are immutable, so copying the references gives the new instance values that
        ' later changes to this instance cannot affect.
        With objCopy
            .ServiceCall = Me.ServiceCall
            .Jam = Me.Jam
            .SupplyPaper = Me.SupplyPaper
            .SupplyToner = Me.SupplyToner
            .PmCall = Me.PmCall
            .JobEnd = Me.JobEnd
            .SupplyStaple = Me.SupplyStaple
            .FinisherOver = Me.FinisherOver
            .PunchDustRemove = Me.PunchDustRemove
            .ColdStart = Me.ColdStart
            .Authenticationfailuer = Me.Authenticationfailuer
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' メンバごと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト(CTargetIpxNotifySetting型)</param>
    ''' <returns>False:不一致、True:一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTargetIpxNotifySetting) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CTargetIpxNotifySetting = objInfo

        ' The comparison is ordinal and case-sensitive: a ServiceCall of "" against "On" fails
        ' here, and no later field is examined. An objInfo of Nothing throws
        ' NullReferenceException at this first access.
        If Me.ServiceCall.Equals(objComp.ServiceCall) = False Then
            Return False
        End If

        If Me.Jam.Equals(objComp.Jam) = False Then
            Return False
        End If

        If Me.SupplyPaper.Equals(objComp.SupplyPaper) = False Then
            Return False
        End If

        If Me.SupplyToner.Equals(objComp.SupplyToner) = False Then
            Return False
        End If

        If Me.PmCall.Equals(objComp.PmCall) = False Then
            Return False
        End If

        If Me.JobEnd.Equals(objComp.JobEnd) = False Then
            Return False
        End If

        If Me.SupplyStaple.Equals(objComp.SupplyStaple) = False Then
            Return False
        End If

        If Me.FinisherOver.Equals(objComp.FinisherOver) = False Then
            Return False
        End If

        If Me.PunchDustRemove.Equals(objComp.PunchDustRemove) = False Then
            Return False
        End If

        If Me.ColdStart.Equals(objComp.ColdStart) = False Then
            Return False
        End If

        ' Authenticationfailuer is the last of the eleven checks. Reaching the next line means
        ' every field matched exactly.
        If Me.Authenticationfailuer.Equals(objComp.Authenticationfailuer) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True

    End Function
#End Region

End Class
End Namespace
