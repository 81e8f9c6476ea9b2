' Holds operation panel settings: six nested setting objects (system auto reset, auto reset, next
' job reset, initial mode, scan display and fax display) and six string values. The constructor
' makes each member non-Nothing. Copy rebuilds nested members through their own Copy methods and
' assigns strings directly. Equals checks all twelve members in declaration order and stops at the
' first difference. A new member must be added to the constructor, Copy and Equals alike to take
' part in copying and comparison.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
Public Class CPanel
    Private mySystemAutoReset As CSystemAutoReset
    Private myAutoReset As CAutoReset
    Private myAdfReset As String
    Private myNextJobReset As CNextJobReset
    Private myAutoClearByUser As String
    Private myInitialMode As CInitialMode
    Private myScanDisplay As CScanDisplay
    Private myFaxDisplay As CFaxDisplay
    Private myJobDisplay As String
    Private myCopyDisplay As String
    Private myLanguage As String
    ''' <summary>
    ''' Unit holds text. The Unit_ constants below name three spellings it can be given, but the
    ''' setter accepts any string.
    ''' </summary>
    Private myUnit As String

    Public Property SystemAutoReset() As CSystemAutoReset
        Get
            Return mySystemAutoReset
        End Get
        Set(ByVal value As CSystemAutoReset)
            mySystemAutoReset = value
        End Set
    End Property

    Public Property AutoReset() As CAutoReset
        Get
            Return myAutoReset
        End Get
        Set(ByVal value As CAutoReset)
            myAutoReset = value
        End Set
    End Property

    Public Property AdfReset() As String
        Get
            Return myAdfReset
        End Get
        Set(ByVal value As String)
            myAdfReset = value
        End Set
    End Property

    Public Property NextJobReset() As CNextJobReset
        Get
            Return myNextJobReset
        End Get
        Set(ByVal value As CNextJobReset)
            myNextJobReset = value
        End Set
    End Property

    Public Property AutoClearByUser() As String
        Get
            Return myAutoClearByUser
        End Get
        Set(ByVal value As String)
            myAutoClearByUser = value
        End Set
    End Property

    Public Property InitialMode() As CInitialMode
        Get
            Return myInitialMode
        End Get
        Set(ByVal value As CInitialMode)
            myInitialMode = value
        End Set
    End Property

    Public Property ScanDisplay() As CScanDisplay
        Get
            Return myScanDisplay
        End Get
        Set(ByVal value As CScanDisplay)
            myScanDisplay = value
        End Set
    End Property

    Public Property FaxDisplay() As CFaxDisplay
        Get
            Return myFaxDisplay
        End Get
        Set(ByVal value As CFaxDisplay)
            myFaxDisplay = value
        End Set
    End Property

    Public Property JobDisplay() As String
        Get
            Return myJobDisplay
        End Get
        Set(ByVal value As String)
            myJobDisplay = value
        End Set
    End Property

    Public Property CopyDisplay() As String
        Get
            Return myCopyDisplay
        End Get
        Set(ByVal value As String)
            myCopyDisplay = value
        End Set
    End Property

    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal value As String)
            myLanguage = value
        End Set
    End Property

    Public Property Unit() As String
        Get
            Return myUnit
        End Get
        Set(ByVal value As String)
            myUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Equals compares Unit with ordinal, case-sensitive String.Equals, so "inch" would not match
    ''' Unit_Inch. These constants give the exact spellings.
    ''' </summary>
    Public Const Unit_Metric As String = "Metric"
    Public Const Unit_Inch As String = "Inch"
    Public Const Unit_InchFraction As String = "InchFraction"

    ' -------------------------------------------------------------------------
    ' <summary>
    ' パネル関連機能を生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' Each nested object is created and each string set to empty so Copy and Equals can call
        ' methods on them. Unit starts as an empty string, which matches none of the three
        ' constants.
        Me.mySystemAutoReset = New CSystemAutoReset
        Me.myAutoReset = New CAutoReset
        Me.myAdfReset = ""
        Me.myNextJobReset = New CNextJobReset
        Me.myAutoClearByUser = ""
        Me.myInitialMode = New CInitialMode
        Me.myScanDisplay = New CScanDisplay
        Me.myFaxDisplay = New CFaxDisplay
        Me.myJobDisplay = ""
        Me.myCopyDisplay = ""
        Me.myLanguage = ""
        Me.myUnit = ""
    End Sub

    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As CPanel
        ' The defaults that New gives this instance are all replaced below. Nested members receive
        ' whatever their own Copy returns.
        Dim instance As New CPanel

        With instance
            .SystemAutoReset = Me.SystemAutoReset.Copy
            .AutoReset = Me.AutoReset.Copy
            ' Strings are assigned by reference, which is enough because a .NET string cannot be
            ' changed in place.
            .AdfReset = Me.AdfReset
            .NextJobReset = Me.NextJobReset.Copy
            .AutoClearByUser = Me.AutoClearByUser
            .InitialMode = Me.InitialMode.Copy
            .ScanDisplay = Me.ScanDisplay.Copy
            .FaxDisplay = Me.FaxDisplay.Copy
            .JobDisplay = Me.JobDisplay
            .CopyDisplay = Me.CopyDisplay
            .Language = Me.Language
            .Unit = Me.Unit
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
        With objInfo
            ' objInfo must not be Nothing. If AutoReset differs, the method returns False at the
            ' second check and never evaluates AdfReset or anything after it. Only when all twelve
            ' checks pass does it reach True.
            If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then Return False
            If Me.AutoReset.Equals(.AutoReset) = False Then Return False
            ' String members use ordinal, case-sensitive String.Equals. A Nothing value on this
            ' side throws, while Nothing on the objInfo side just yields False.
            If Me.AdfReset.Equals(.AdfReset) = False Then Return False
            If Me.NextJobReset.Equals(.NextJobReset) = False Then Return False
            If Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then Return False
            If Me.InitialMode.Equals(.InitialMode) = False Then Return False
            If Me.ScanDisplay.Equals(.ScanDisplay) = False Then Return False
            If Me.FaxDisplay.Equals(.FaxDisplay) = False Then Return False
            If Me.JobDisplay.Equals(.JobDisplay) = False Then Return False
            If Me.CopyDisplay.Equals(.CopyDisplay) = False Then Return False
            If Me.Language.Equals(.Language) = False Then Return False
            ' Unit is the last check, so a difference only in units is found after all other
            ' members have been compared.
            If Me.Unit.Equals(.Unit) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
