' Holds ten paper-handling options, six as plain strings and four as nested setting objects, with
' member-wise Copy and Equals over all ten. Both methods list the properties in the same order, so
' a new property must be added to each. A property missing from Equals would let objects that
' differ only in it compare equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CCommonPaperHandling

        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                myAutoTraySelect = value
            End Set
        End Property
        ''' <summary>
        ''' The four nested objects are created with the instance because Copy and Equals call their
        ''' Copy and Equals without checking for Nothing.
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect

        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property
        ''' <summary>
        ''' String options start as "" rather than Nothing, which Equals relies on because it calls
        ''' instance Equals on each of Me's strings. objInfo's strings may be Nothing, which simply
        ''' compares unequal.
        ''' </summary>
        Private myTrayUnmatch As String = ""

        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property
        Private myListPrintTray As String = ""

        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                myReceivePrint = value
            End Set
        End Property
        Private myReceivePrint As New CReceivePrint


        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property
        Private myJobOffset As String = ""

        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property
        Private myControlPrintJobWhenCopying As String = ""

        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property
        Private myOutputTrayPriority As New COutputTrayPriority

        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property
        Private myFinisherWaring As String = ""

        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property
        Private myPrintBlankPage As String = ""

        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                myBinSetting = value
            End Set
        End Property
        Private myBinSetting As New CBinSetting

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are assigned as they are, being immutable. The four nested objects are taken
        ''' from their own Copy methods rather than shared by reference, so the depth of the copy
        ''' below this level depends on those methods.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            Dim newObj As New CCommonPaperHandling
            With newObj
                .AutoTraySelect = Me.AutoTraySelect.Copy
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                .BinSetting = Me.BinSetting.Copy
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Returns False at the first difference, in declaration order. Strings compare ordinally
        ''' and case-sensitively, so a TrayUnmatch of "Off" against "off" ends the check. objInfo
        ''' must not be Nothing. As an Overloads member, it runs only for arguments statically typed
        ''' CCommonPaperHandling.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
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

                ' Checked last, so BinSetting's Equals runs only when the other nine properties
                ' all match.
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
