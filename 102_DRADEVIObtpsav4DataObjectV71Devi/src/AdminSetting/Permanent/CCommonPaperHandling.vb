' Holds the permanent paper-handling settings shared across jobs, serialized under the XML type
' name CommonPaperHandling, as strings plus four nested setting objects. Copy and Equals walk the
' same eleven values in the same order and delegate to the nested objects' own Copy and Equals.
' IsManualTrayPCPrintOverwrite is a Boolean view over the ManualTrayPCPrintOverwrite string, kept
' out of XML, and its getter can rewrite that string.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <XmlType(TypeName:="CommonPaperHandling")> _
    Public Class CCommonPaperHandling

        ''' <summary>
        ''' Nested settings start as new objects; Copy and Equals call methods on them directly, so
        ''' they must stay non-Nothing.
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect
        ''' <summary>
        ''' String settings start empty rather than Nothing, which Equals relies on because it calls
        ''' the instance String.Equals on this object's values.
        ''' </summary>
        Private myTrayUnmatch As String = ""
        Private myListPrintTray As String = ""
        Private myReceivePrint As New CReceivePrint
        Private myJobOffset As String = ""
        Private myControlPrintJobWhenCopying As String = ""
        Private myOutputTrayPriority As New COutputTrayPriority
        Private myFinisherWaring As String = ""
        Private myPrintBlankPage As String = ""
        Private myBinSetting As New CBinSetting
        'Ver4.4 4K Tablet
        Private myManualTrayPCPrintOverwrite As String = CCommonPaperHandling.COMMON_ON
        ''' <summary>
        ''' The only two values IsManualTrayPCPrintOverwrite writes; a Const can be used in the
        ''' field initializer above even though it is declared after it.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                Me.myAutoTraySelect = value
            End Set
        End Property

        Public Property TrayUnmatch() As String
            Get
                Return Me.myTrayUnmatch
            End Get
            Set(ByVal value As String)
                Me.myTrayUnmatch = value
            End Set
        End Property

        Public Property ListPrintTray() As String
            Get
                Return Me.myListPrintTray
            End Get
            Set(ByVal value As String)
                Me.myListPrintTray = value
            End Set
        End Property

        Public Property ReceivePrint() As CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                Me.myReceivePrint = value
            End Set
        End Property

        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property

        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property

        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property

        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property

        ''' <summary>
        ''' Bin setting
        ''' </summary>
        Public Property BinSetting() As CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                myBinSetting = value
            End Set
        End Property

        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                Return Me.myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal value As String)
                Me.myManualTrayPCPrintOverwrite = value
            End Set
        End Property


        Public Function Copy() As CCommonPaperHandling
            Dim rst As New CCommonPaperHandling
            rst.AutoTraySelect = Me.AutoTraySelect.Copy()
            rst.TrayUnmatch = Me.TrayUnmatch
            rst.ListPrintTray = Me.ListPrintTray
            rst.ReceivePrint = Me.ReceivePrint.Copy()
            rst.JobOffset = Me.JobOffset
            rst.ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
            rst.OutputTrayPriority = Me.OutputTrayPriority.Copy()
            rst.FinisherWaring = Me.FinisherWaring
            rst.PrintBlankPage = Me.PrintBlankPage
            rst.BinSetting = Me.BinSetting.Copy()
            ' Assigns the private field of the new instance directly, which is allowed within the
            ' same class and has the same effect as the property setter.
            rst.myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
            Return rst
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' Stops at the first differing value; objInfo must not be Nothing, and the string
            ' compares are ordinal and case-sensitive.
            With objInfo
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return False
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return False
                If Not Me.JobOffset.Equals(.JobOffset) Then Return False
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False
                ' Compares the raw string, so Off against an empty string counts as unequal here
                ' even though both read False through IsManualTrayPCPrintOverwrite; after that
                ' getter runs on the empty one, both hold Off and compare equal.
                If Not Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) Then Return False
                Return True
            End With
        End Function

        'Ver4.4 4K Tablet
        <XmlIgnore()> _
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading the property writes Off into an empty or Nothing value, so a plain read
                ' can change what Equals and serialization see afterwards.
                If String.IsNullOrEmpty(myManualTrayPCPrintOverwrite) = True Then
                    myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
                ' Ordinal and case-sensitive: only the exact text On gives True, so on reads False
                ' and is left as it is.
                If myManualTrayPCPrintOverwrite.Equals(CCommonPaperHandling.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_ON
                Else
                    myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
