' Holds front-panel settings. Nested settings are objects created on construction, while simple
' choices are kept as text with no checking in the setters. Copy clones each nested object through
' its own Copy and assigns the text values directly. Equals checks every member in declaration
' order and stops at the first difference, so a copy equals its source as long as the nested Copy
' and Equals methods agree.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CPanel

#Region "property"

    Private mySystemAutoReset As New CSystemAutoReset
    Private myAutoReset As New CAutoReset
    ''' <summary>
    ''' Text settings start empty, except DisplayJamCode, which starts as Off.
    ''' </summary>
    Private myAdfReset As String = ""
    Private myNextJobReset As New CNextJobReset
    Private myAutoClearByUser As String = ""
    Private myInitialMode As New CInitialMode
    Private myScanDisplay As New CScanDisplay
    Private myFaxDisplay As New CFaxDisplay
    Private myJobDisplay As String = ""
    Private myCopyDisplay As String = ""
    Private myLanguage As String = ""
    Private myUnit As String = ""
    ''' <summary>
    ''' Uses COMMON_OFF, which is declared further down; VB allows a constant to be used before its
    ''' declaration line.
    ''' </summary>
    Private myDisplayJamCode As String = COMMON_OFF

    ''' <summary>
    ''' Values Unit is expected to hold, but the Unit setter does not check them, so any text is
    ''' stored as given.
    ''' </summary>
    Public Const Unit_Metric As String = "Metric"
    Public Const Unit_Inch As String = "Inch"
    Public Const Unit_InchFraction As String = "InchFraction"
    ''' <summary>
    ''' On/Off text for DisplayJamCode. Equals compares this text exactly, so "on" and "On" differ.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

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
    ''' PDLJamコードが表示されているか
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' On：表示している
    ''' Off：表示していない
    ''' </returns>
    ''' <remarks></remarks>
    Public Property DisplayJamCode() As String
        Get
            Return myDisplayJamCode
        End Get
        Set(ByVal value As String)
            myDisplayJamCode = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Each nested object gets a new instance from its own Copy. Text values are shared, which is
    ''' enough because strings are immutable.
    ''' </summary>
    Public Function Copy() As CPanel
        Dim objCpy As New CPanel()
        With objCpy
            .SystemAutoReset = SystemAutoReset.Copy()
            .AutoReset = AutoReset.Copy()
            .AdfReset = AdfReset
            .NextJobReset = NextJobReset.Copy()
            .AutoClearByUser = AutoClearByUser
            .InitialMode = InitialMode.Copy()
            .ScanDisplay = ScanDisplay.Copy()
            .FaxDisplay = FaxDisplay.Copy()
            .JobDisplay = JobDisplay
            .CopyDisplay = CopyDisplay
            .Language = Language
            .Unit = Unit
            .DisplayJamCode = DisplayJamCode
        End With
        Return objCpy
    End Function

    ''' <summary>
    ''' Returns False at the first differing member. Text members use String.Equals, an ordinal,
    ''' case-sensitive test, so "Metric" and "metric" differ. If a text member of this object is
    ''' Nothing, the call raises NullReferenceException, while Nothing in objInfo only gives False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CPanel) As Boolean
        With objInfo

            If Not SystemAutoReset.Equals(objInfo.SystemAutoReset) Then
                Return False
            End If
            If Not AutoReset.Equals(objInfo.AutoReset) Then
                Return False
            End If
            ' This is the first text comparison; it raises NullReferenceException if AdfReset was
            ' set to Nothing on this object.
            If Not AdfReset.Equals(objInfo.AdfReset) Then
                Return False
            End If
            If Not NextJobReset.Equals(objInfo.NextJobReset) Then
                Return False
            End If
            If Not AutoClearByUser.Equals(objInfo.AutoClearByUser) Then
                Return False
            End If
            If Not InitialMode.Equals(objInfo.InitialMode) Then
                Return False
            End If
            If Not ScanDisplay.Equals(objInfo.ScanDisplay) Then
                Return False
            End If
            If Not FaxDisplay.Equals(objInfo.FaxDisplay) Then
                Return False
            End If
            If Not JobDisplay.Equals(objInfo.JobDisplay) Then
                Return False
            End If
            If Not CopyDisplay.Equals(objInfo.CopyDisplay) Then
                Return False
            End If
            If Not Language.Equals(objInfo.Language) Then
                Return False
            End If
            If Not Unit.Equals(objInfo.Unit) Then
                Return False
            End If
            If Not DisplayJamCode.Equals(objInfo.DisplayJamCode) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
