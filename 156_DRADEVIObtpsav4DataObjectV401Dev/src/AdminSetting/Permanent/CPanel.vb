' Holds panel settings as six nested parameter objects (system auto reset, auto reset, next job
' reset, initial mode, scan display and fax display) and seven plain strings. Copy duplicates each
' nested object through its own Copy and carries the strings over unchanged. Equals walks the same
' thirteen members in the same order and returns False at the first difference. No setter
' validates its string, so the constants only name the expected texts.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace AdminSetting.Permanent
    '/---------------------------------------------------------------------------/
    '/ <summary>
    '/ CPanel Class
    '/ </summary>
    '/---------------------------------------------------------------------------/
    Public Class CPanel
        '/----- Private -----'

#Region " Enum "
#End Region

#Region " Constant "
        ''' <summary>
        ''' Expected texts for Unit. The Unit setter does not check values against these.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' On/off texts. DisplayJamCode starts as COMMON_OFF, while AutoClearByUser starts empty.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Property "
        ''' <summary>
        ''' Nested objects are created by their initializers so Copy and Equals can call into them
        ''' on any new instance. Assigning Nothing through one of these setters would make those
        ''' calls throw.
        ''' </summary>
        Private mySystemAutoReset As New Parameter.CSystemAutoReset
        Public Property SystemAutoReset() As Parameter.CSystemAutoReset
            '/----- get -----/
            Get
                Return mySystemAutoReset
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CSystemAutoReset)

                mySystemAutoReset = value

            End Set
        End Property

        Private myAutoReset As New Parameter.CAutoReset
        Public Property AutoReset() As Parameter.CAutoReset
            '/----- get -----/
            Get
                Return myAutoReset
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CAutoReset)

                myAutoReset = value

            End Set
        End Property

        ''' <summary>
        ''' Strings start as "" rather than Nothing, which lets Equals call .Equals on them on a new
        ''' instance.
        ''' </summary>
        Private myAdfReset As String = ""   'CEnumDefine.SCAN_ADF_RESET
        Public Property AdfReset() As String
            '/----- get -----/
            Get
                Return myAdfReset
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myAdfReset = value

            End Set
        End Property

        Private myNextJobReset As New Parameter.CNextJobReset
        Public Property NextJobReset() As Parameter.CNextJobReset
            '/----- get -----/
            Get
                Return myNextJobReset
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CNextJobReset)

                myNextJobReset = value

            End Set
        End Property


        ''' <summary>
        ''' Stores any text; Equals compares it exactly, so "on" and COMMON_ON differ.
        ''' </summary>
        Private myAutoClearByUser As String = ""   'CEnumDefine.COMMON_ON / CEnumDefine.COMMON_OFF
        Public Property AutoClearByUser() As String
            '/----- get -----/
            Get
                Return myAutoClearByUser
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myAutoClearByUser = value

            End Set
        End Property


        ''' <summary>
        ''' Replaced wholesale by the setter. Copy and Equals defer to this object's own members.
        ''' </summary>
        Private myInitialMode As New Parameter.CInitialMode
        Public Property InitialMode() As Parameter.CInitialMode
            '/----- get -----/
            Get
                Return myInitialMode
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CInitialMode)

                myInitialMode = value

            End Set
        End Property

        Private myScanDisplay As New Parameter.CScanDisplay
        Public Property ScanDisplay() As Parameter.CScanDisplay
            '/----- get -----/
            Get
                Return myScanDisplay
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CScanDisplay)

                myScanDisplay = value

            End Set
        End Property

        Private myFaxDisplay As New Parameter.CFaxDisplay
        Public Property FaxDisplay() As Parameter.CFaxDisplay
            '/----- get -----/
            Get
                Return myFaxDisplay
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CFaxDisplay)

                myFaxDisplay = value

            End Set
        End Property


        ''' <summary>
        ''' Stores any text, with no check against the value list named in the trailing note.
        ''' </summary>
        Private myJobDisplay As String = "" 'CEnumDefine.JOB_PRIORITY
        Public Property JobDisplay() As String
            '/----- get -----/
            Get
                Return myJobDisplay
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myJobDisplay = value

            End Set
        End Property


        Private myCopyDisplay As String = "" 'CEnumDefine.COPY_DISPLAY
        Public Property CopyDisplay() As String
            '/----- get -----/
            Get
                Return myCopyDisplay
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myCopyDisplay = value

            End Set
        End Property


        ''' <summary>
        ''' Stores any text; Equals compares it with ordinal, case-sensitive String.Equals.
        ''' </summary>
        Private myLanguage As String = ""    'CDeviceEnumDefine.LANGUAGE
        Public Property Language() As String
            '/----- get -----/
            Get
                Return myLanguage
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myLanguage = value

            End Set
        End Property


        ''' <summary>
        ''' For example, "inch" and Unit_Inch compare as different in Equals, and both are accepted
        ''' by the setter.
        ''' </summary>
        Private myUnit As String = "" '(Metric,Inch,InchFraction)
        Public Property Unit() As String
            '/----- get -----/
            Get
                Return myUnit
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myUnit = value

            End Set
        End Property


        ''' <summary>
        ''' This is the only string with a non-empty default, so two new panels both hold "Off" here
        ''' and still compare equal.
        ''' </summary>
        Private myDisplayJamCode As String = COMMON_OFF 'CEnumDefine.COMMON_ON / CEnumDefine.COMMON_OFF
        Public Property DisplayJamCode() As String
            '/----- get -----/
            Get
                Return myDisplayJamCode
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myDisplayJamCode = value

            End Set
        End Property

#End Region

#Region " Constructor "
#End Region

#Region " Public Function "
        '/----------------------------------------------------------------------------------/
        '/ <summary>
        '/ Copy an object.
        '/ </summary>
        '/ <returns>CPanel Instance</returns>
        '/----------------------------------------------------------------------------------/
        Public Function Copy() As CPanel
            '/----- Local Instance -----/
            Dim obj As New CPanel

            ' Nested settings are duplicated by their own Copy; VB allows the call without
            ' parentheses. Strings are immutable, so assigning them is enough.
            With obj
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
                .DisplayJamCode = Me.DisplayJamCode
            End With

            ' The new panel shares no nested parameter references with this one, provided each
            ' nested Copy returns a new object.
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            '/----- Local Instance -----/
            Dim info As CPanel
            ' objInfo must not be Nothing. Every string on this object must also be non-Nothing,
            ' because Me.AdfReset.Equals on a Nothing string throws NullReferenceException. A
            ' Nothing string on objInfo only makes String.Equals return False.
            info = objInfo

            '/----- Compare Property -----/
            With info
                ' The chain stops at the first member that differs, in the same order Copy uses.
                If (Not Me.SystemAutoReset.Equals(.SystemAutoReset)) Then
                    Return False
                ElseIf (Not Me.AutoReset.Equals(.AutoReset)) Then
                    Return False
                ElseIf (Not Me.AdfReset.Equals(.AdfReset)) Then
                    Return False
                ElseIf (Not Me.NextJobReset.Equals(.NextJobReset)) Then
                    Return False
                ElseIf (Not Me.AutoClearByUser.Equals(.AutoClearByUser)) Then
                    Return False
                ElseIf (Not Me.InitialMode.Equals(.InitialMode)) Then
                    Return False
                ElseIf (Not Me.ScanDisplay.Equals(.ScanDisplay)) Then
                    Return False
                ElseIf (Not Me.FaxDisplay.Equals(.FaxDisplay)) Then
                    Return False
                ElseIf (Not Me.JobDisplay.Equals(.JobDisplay)) Then
                    Return False
                ElseIf (Not Me.CopyDisplay.Equals(.CopyDisplay)) Then
                    Return False
                ElseIf (Not Me.Language.Equals(.Language)) Then
                    Return False
                ElseIf (Not Me.Unit.Equals(.Unit)) Then
                    Return False
                ElseIf (Not Me.DisplayJamCode.Equals(.DisplayJamCode)) Then
                    Return False
                End If
            End With
            info = Nothing
            ' Reached only when all thirteen members match.
            Return True
        End Function
#End Region

#Region " Protected Function "
#End Region

#Region " Private Function "
#End Region

#Region " XML Property "
#End Region

    End Class
End Namespace
