' Holds one set of permanent paper handling settings as a plain mutable data object: five nested
' parameter objects and five string values. Every field starts non-Nothing, the nested ones as
' fresh instances and the strings as empty, so a new instance can be copied or compared straight
' away. Copy builds a fresh instance field by field, and the Equals overload walks the same ten
' fields in the same order. A field added to one of them must also be added to the other, and to
' the fields and properties.
Namespace AdminSetting.Permanent
    Public Class CCommonPaperHandling

#Region "#Private Field Area"

        ''' <summary>
        ''' Created together with the object, like the other nested fields, so that Copy and Equals,
        ''' which call members on it without a check, work on a brand-new instance.
        ''' </summary>
        Private myAutoTraySelect As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CAutoTraySelect
        ''' <summary>
        ''' String settings start as empty rather than Nothing, because Equals calls String.Equals
        ''' on them, and that needs a non-Nothing value on this side.
        ''' </summary>
        Private myTrayUnmatch As String = ""
        Private myListPrintTray As String = ""
        Private myReceivePrint As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CReceivePrint
        Private myJobOffset As String = ""
        Private myControlPrintJobWhenCopying As String = ""
        Private myOutputTrayPriority As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        Private myFinisherWaring As String = ""
        Private myPrintBlankPage As String = ""
        Private myBinSetting As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CBinSetting

#End Region

#Region "#Property Area"

        ''' <summary>
        ''' The setters store the reference they are given as it is; assigning Nothing here makes a
        ''' later Copy or Equals call fail on this member.
        ''' </summary>
        Public Property AutoTraySelect() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CAutoTraySelect)
                myAutoTraySelect = Value
            End Set
        End Property

        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                myTrayUnmatch = Value
            End Set
        End Property

        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal Value As String)
                myListPrintTray = Value
            End Set
        End Property

        Public Property ReceivePrint() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CReceivePrint)
                myReceivePrint = Value
            End Set
        End Property

        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal Value As String)
                myJobOffset = Value
            End Set
        End Property

        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                myControlPrintJobWhenCopying = Value
            End Set
        End Property

        Public Property OutputTrayPriority() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COutputTrayPriority)
                myOutputTrayPriority = Value
            End Set
        End Property

        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal Value As String)
                myFinisherWaring = Value
            End Set
        End Property

        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                myPrintBlankPage = Value
            End Set
        End Property

        Public Property BinSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CBinSetting)
                myBinSetting = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        ''' <summary>
        ''' Builds a new instance and fills each property from this one. The nested objects come
        ''' from their own Copy methods. The strings are assigned directly, which is enough because
        ''' .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            ' The constructor creates default nested instances, which the assignments below then
            ' replace.
            Dim objTarget As New CCommonPaperHandling()
            With objTarget
                ' Throws if the source member is Nothing, since the call is made without a check.
                .AutoTraySelect = Me.AutoTraySelect.Copy()
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy()
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy()
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                .BinSetting = Me.BinSetting.Copy()

            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so only callers holding a
        ''' CCommonPaperHandling reach this comparison; a call through an Object-typed reference
        ''' still compares references. objInfo must not be Nothing, since its members are read
        ''' without a check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' Fields are compared in declaration order, and the first mismatch returns False at
            ' once, so the later fields are never examined.
            With objInfo
                If Not (Me.AutoTraySelect.Equals(.AutoTraySelect)) Then
                    Return False
                End If
                ' String comparison is ordinal and case-sensitive, so values that differ only in
                ' letter case, such as "a" and "A", count as different settings.
                If Not (Me.TrayUnmatch.Equals(.TrayUnmatch)) Then
                    Return False
                End If
                If Not (Me.ListPrintTray.Equals(.ListPrintTray)) Then
                    Return False
                End If
                If Not (Me.ReceivePrint.Equals(.ReceivePrint)) Then
                    Return False
                End If
                If Not (Me.JobOffset.Equals(.JobOffset)) Then
                    Return False
                End If
                If Not (Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying)) Then
                    Return False
                End If
                If Not (Me.OutputTrayPriority.Equals(.OutputTrayPriority)) Then
                    Return False
                End If
                If Not (Me.FinisherWaring.Equals(.FinisherWaring)) Then
                    Return False
                End If
                If Not (Me.PrintBlankPage.Equals(.PrintBlankPage)) Then
                    Return False
                End If
                If Not (Me.BinSetting.Equals(.BinSetting)) Then
                    Return False
                End If
            End With

            ' Reached only when all ten fields matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
