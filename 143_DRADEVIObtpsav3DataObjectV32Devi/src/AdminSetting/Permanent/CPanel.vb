' Holds control panel settings for XML serialization as six nested setting objects and six string
' values, plus three text constants for units. Copy builds a new instance, taking each nested
' object from its own Copy and each string by reference. Equals walks the twelve properties in
' declaration order and returns False at the first mismatch. Every field starts as a new object or
' as empty text, so a default instance can be copied and compared without null checks.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class CPanel
#Region "Fields"
        ''' <summary>
        ''' Const values are compiled into the code that uses them, so changing one requires
        ''' rebuilding the callers. As shared constants they are not written out by XmlSerializer.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

#End Region

#Region "Private Fields"

        ' Private Fields
        Private mySystemAutoReset As New CSystemAutoReset
        Private myAutoReset As New CAutoReset
        ''' <summary>
        ''' AdfReset and the other string settings default to empty text rather than Nothing. Equals
        ''' depends on this, because it calls String.Equals on this instance's value.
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
        ''' <summary>
        ''' Unit is plain text. The setter stores any value, including one that matches none of the
        ''' Unit_ constants.
        ''' </summary>
        Private myUnit As String = ""

#End Region

#Region "Properties"

        ' Properties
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
#End Region

#Region "Functions and Subroutines"

        ' Functions and Subroutines

        Public Function Copy() As CPanel
            ' The new instance's field-initialized objects are all replaced by the assignments
            ' below.
            Dim objInfo As New CPanel
            With objInfo
                ' Nested settings come from their own Copy methods, so those classes decide how
                ' deep the duplicate goes. String settings are shared by reference, and since
                ' strings are immutable, a later assignment on one object cannot change the other.
                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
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

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. This instance's nested objects and strings must not be
        ''' Nothing either, because each check calls Equals on this side. A Nothing on the other
        ''' side is only passed in as the argument.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
                If Not Me.AutoReset.Equals(.AutoReset) Then Return False
                If Not Me.AdfReset.Equals(.AdfReset) Then Return False
                If Not Me.NextJobReset.Equals(.NextJobReset) Then Return False
                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then Return False
                If Not Me.InitialMode.Equals(.InitialMode) Then Return False
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
                If Not Me.JobDisplay.Equals(.JobDisplay) Then Return False
                If Not Me.CopyDisplay.Equals(.CopyDisplay) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                ' The comparison is ordinal and case-sensitive, so "inch" does not equal the
                ' Unit_Inch value "Inch".
                If Not Me.Unit.Equals(.Unit) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
