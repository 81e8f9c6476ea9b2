' Keeps the shared-mode settings of user authentication as serializable text. These are a limit
' action expected to be one of two named constants, and two "True"/"False" flags for printing and
' pull scan without authentication. Boolean wrappers excluded from XML convert the flag texts,
' while Copy and the typed Equals work on the stored texts directly.
Option Strict On

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CCommonMode
        Inherits Object

        ''' <summary>
        ''' These are the expected values of LimitAction. The setter does not check them, so any
        ''' text is stored and serialized.
        ''' </summary>
        Public Const LimitAction_Passing As String = "Passing"
        Public Const LimitAction_NoPassing As String = "NoPassing"

        Private myLimitAction As String
        Private myNoAuthPrintOn As String
        Private myNoAuthPullScanOn As String

        Public Property LimitAction() As String
            Get
                Return myLimitAction
            End Get
            Set(ByVal value As String)
                myLimitAction = value
            End Set
        End Property

        Public Property NoAuthPrintOn() As String
            Get
                Return myNoAuthPrintOn
            End Get
            Set(ByVal value As String)
                myNoAuthPrintOn = value
            End Set
        End Property

        Public Property NoAuthPullScanOn() As String
            Get
                Return myNoAuthPullScanOn
            End Get
            Set(ByVal value As String)
                myNoAuthPullScanOn = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults: limit action Passing and both no-auth flags off, written as "False" so the
        ''' CBool getters can read them.
        ''' </summary>
        Public Sub New()
            myLimitAction = CCommonMode.LimitAction_Passing
            myNoAuthPrintOn = CStr(False)
            myNoAuthPullScanOn = CStr(False)
        End Sub

        Public Function Copy() As CCommonMode
            Dim retObj As New CCommonMode

            With retObj
                .LimitAction = LimitAction
                .NoAuthPrintOn = NoAuthPrintOn
                .NoAuthPullScanOn = NoAuthPullScanOn
            End With

            Return retObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive text comparison that returns False at the first differing field.
        ''' objInfo and its three fields must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonMode) As Boolean
            With objInfo
                If LimitAction.Equals(.LimitAction) = False Then Return False
                If NoAuthPrintOn.Equals(.NoAuthPrintOn) = False Then Return False
                If NoAuthPullScanOn.Equals(.NoAuthPullScanOn) = False Then Return False
            End With

            Return True

        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoAuthPrintOn() As Boolean
            Get

                ' Text that is neither a Boolean word nor a number makes CBool throw. The flag
                ' therefore has to hold a form the setter or constructor writes, such as "False".
                Return CBool(myNoAuthPrintOn)

            End Get
            Set(ByVal value As Boolean)

                myNoAuthPrintOn = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoAuthPullScanOn() As Boolean
            Get

                Return CBool(myNoAuthPullScanOn)

            End Get
            Set(ByVal value As Boolean)

                myNoAuthPullScanOn = CStr(value)

            End Set
        End Property

    End Class
End Namespace
