' Holds the shared paper-handling settings: six string options and four nested parameter objects.
' The strings start as "" and the nested objects are created up front, so a fresh instance can be
' copied or compared at once. Copy builds a new instance, assigning the strings directly and
' calling Copy on each nested object. Equals walks the same ten members in the same order and
' returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCommonPaperHandling
        ''' <summary>
        ''' This object and the other three nested ones (ReceivePrint, OutputTrayPriority,
        ''' BinSetting) are created on construction. Copy and Equals call their members with no
        ''' Nothing check, so none of them may be set to Nothing.
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect
        ''' <summary>
        ''' This and the other string fields start as "" rather than Nothing. Equals calls Equals on
        ''' the Me side and would throw for a Nothing value there.
        ''' </summary>
        Private myTrayUnmatch As String = ""
        Private myListPrintTray As String = ""
        Private myReceivePrint As New CReceivePrint
        Private myJobOffset As String = ""
        Private myControlPrintJobWhenCopying As String = ""
        Private myOutputTrayPriority As New COutputTrayPriority
        Private myFinisherWaring As String = ""
        Private myPrintBlankPage As String = "" 'とりあえず追加：２０１７年４月２不明
        Private myBinSetting As New CBinSetting

        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                'パラメータを返す
                Return (Me.myAutoTraySelect)
            End Get
            Set(ByVal value As CAutoTraySelect)
                'パラメータを設定
                Me.myAutoTraySelect = value
            End Set
        End Property
        Public Property TrayUnmatch() As String
            Get
                'パラメータを返す
                Return (Me.myTrayUnmatch)
            End Get
            Set(ByVal value As String)
                'パラメータを設定
                Me.myTrayUnmatch = value
            End Set
        End Property
        Public Property ListPrintTray() As String
            Get
                'パラメータを返す
                Return (Me.myListPrintTray)
            End Get
            Set(ByVal value As String)
                'パラメータを設定
                Me.myListPrintTray = value
            End Set
        End Property
        Public Property ReceivePrint() As CReceivePrint
            Get
                'パラメータを返す
                Return (Me.myReceivePrint)
            End Get
            Set(ByVal value As CReceivePrint)
                'パラメータを設定
                Me.myReceivePrint = value
            End Set
        End Property
        Public Property JobOffset() As String
            Get
                'パラメータを返す
                Return (Me.myJobOffset)
            End Get
            Set(ByVal value As String)
                'パラメータを設定
                Me.myJobOffset = value
            End Set
        End Property
        Public Property ControlPrintJobWhenCopying() As String
            Get
                'パラメータを返す
                Return (Me.myControlPrintJobWhenCopying)
            End Get
            Set(ByVal value As String)
                'パラメータを設定
                Me.myControlPrintJobWhenCopying = value
            End Set
        End Property
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                'パラメータを返す
                Return (Me.myOutputTrayPriority)
            End Get
            Set(ByVal value As COutputTrayPriority)
                'パラメータを設定
                Me.myOutputTrayPriority = value
            End Set
        End Property
        Public Property FinisherWaring() As String
            Get
                Return (Me.myFinisherWaring)
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property
        Public Property PrintBlankPage() As String
            Get
                Return (Me.myPrintBlankPage)
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property
        Public Property BinSetting() As CBinSetting
            Get
                'パラメータを返す
                Return (Me.myBinSetting)
            End Get
            Set(ByVal value As CBinSetting)
                'パラメータを設定
                Me.myBinSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CCommonPaperHandling
            Dim objNewInfo As New CCommonPaperHandling
            With objNewInfo
                ' Each nested object is duplicated through its own Copy. The string fields are
                ' assigned directly, since strings cannot be changed in place.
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

            Return (objNewInfo)
        End Function

        ''' <summary>
        ''' Being an Overloads, this does not override Object.Equals(Object), which still compares
        ''' references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' objInfo must not be Nothing, and every Me-side member must be non-Nothing. A Nothing
            ' string on objInfo's side just gives False.
            With objInfo
                If (Not Me.AutoTraySelect.Equals(.AutoTraySelect)) Then Return False
                ' String checks are ordinal and case-sensitive, so "On" and "on" count as
                ' different.
                If (Not Me.TrayUnmatch.Equals(.TrayUnmatch)) Then Return (False)
                If (Not Me.ListPrintTray.Equals(.ListPrintTray)) Then Return (False)
                If (Not Me.ReceivePrint.Equals(.ReceivePrint)) Then Return (False)
                If (Not Me.JobOffset.Equals(.JobOffset)) Then Return (False)
                If (Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying)) Then Return (False)
                ' The nested comparisons are left to each parameter class's own Equals.
                If (Not Me.OutputTrayPriority.Equals(.OutputTrayPriority)) Then Return (False)
                If (Not Me.FinisherWaring.Equals(.FinisherWaring)) Then Return (False)
                If (Not Me.PrintBlankPage.Equals(.PrintBlankPage)) Then Return (False) 'とりあえず追加：２０１７年４月２不明
                If (Not Me.BinSetting.Equals(.BinSetting)) Then Return (False)
            End With

            ' Reached only when all ten members matched.
            Return (True)
        End Function
    End Class
End Namespace
