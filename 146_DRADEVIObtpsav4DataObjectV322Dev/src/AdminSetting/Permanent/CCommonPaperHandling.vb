' Holds the shared paper handling settings as a mix of plain strings and nested setting objects
' whose types come in through the Imports line. Copy builds a clone in which each nested object is
' produced by its own Copy and each string is assigned directly, so the two instances share no
' nested state. Equals walks the same ten members in the same order, hands each nested object to
' its own Equals, compares strings as ordinal text, and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Common Paper Handling 情報[DOM0001-App003/新規]
    ''' </summary>
    Public Class CCommonPaperHandling

        ''' <summary>
        ''' Nested settings start as fresh instances and strings as "", so Copy and Equals can call
        ''' into every member of a newly built object without meeting Nothing.
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect
        Private myTrayUnmatch As String = ""
        Private myListPrintTray As String = ""
        Private myReceivePrint As New CReceivePrint
        Private myJobOffset As String = ""
        Private myControlPrintJobWhenCopying As String = ""
        Private myOutputTrayPriority As New COutputTrayPriority
        ''' <summary>
        ''' When written by XmlSerializer, this member's element takes the property name
        ''' FinisherWaring as spelled, so renaming the property changes the XML it produces and
        ''' reads.
        ''' </summary>
        Private myFinisherWaring As String = ""
        Private myPrintBlankPage As String = ""
        Private myBinSetting As New CBinSetting

        ''' <summary>
        ''' [DOM0001-App003]AutoTraySelect
        ''' </summary>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                Me.myAutoTraySelect = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]TrayUnmatch
        ''' </summary>
        Public Property TrayUnmatch() As String
            Get
                Return Me.myTrayUnmatch
            End Get
            Set(ByVal value As String)
                Me.myTrayUnmatch = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]ListPrintTray
        ''' </summary>
        Public Property ListPrintTray() As String
            Get
                Return Me.myListPrintTray
            End Get
            Set(ByVal value As String)
                Me.myListPrintTray = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]ReceivePrint
        ''' </summary>
        Public Property ReceivePrint() As CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                Me.myReceivePrint = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]JobOffset
        ''' </summary>
        Public Property JobOffset() As String
            Get
                Return Me.myJobOffset
            End Get
            Set(ByVal value As String)
                Me.myJobOffset = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]ControlPrintJobWhenCopying
        ''' </summary>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return Me.myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                Me.myControlPrintJobWhenCopying = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]OutputTrayPriority
        ''' </summary>
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return Me.myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                Me.myOutputTrayPriority = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]FinisherWaring
        ''' </summary>
        Public Property FinisherWaring() As String
            Get
                Return Me.myFinisherWaring
            End Get
            Set(ByVal value As String)
                Me.myFinisherWaring = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]PrintBlankPage
        ''' </summary>
        Public Property PrintBlankPage() As String
            Get
                Return Me.myPrintBlankPage
            End Get
            Set(ByVal value As String)
                Me.myPrintBlankPage = value
            End Set
        End Property

        ''' <summary>
        ''' [DOM0001-App003]BinSetting
        ''' </summary>
        Public Property BinSetting() As CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                Me.myBinSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Leaves the field initializers in effect, so a parameterless construction, as
        ''' XmlSerializer and Copy perform, yields a fully populated object.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' If a setter has been given Nothing for a nested member, the matching Copy call here
        ''' throws NullReferenceException. The nested Copy calls are what keep the clone's nested
        ''' settings independent of this instance.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            Dim commonPaperHandling As New CCommonPaperHandling
            With commonPaperHandling
                .AutoTraySelect = Me.AutoTraySelect.Copy
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                ' BinSetting is the last member copied. A member added to the class needs a line
                ' here and a matching check in Equals, or clones will drop it and comparisons will
                ' ignore it.
                .BinSetting = Me.BinSetting.Copy
            End With
            Return commonPaperHandling
        End Function
        ''' <summary>
        ''' The argument must be non-null. For example, two instances that differ only in
        ''' PrintBlankPage text pass the first eight checks and return False at the PrintBlankPage
        ''' test, while an identical pair reaches the final True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            With objInfo
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then
                    Return False
                End If
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then
                    Return False
                End If
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then
                    Return False
                End If
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then
                    Return False
                End If
                If Not Me.JobOffset.Equals(.JobOffset) Then
                    Return False
                End If
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then
                    Return False
                End If
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then
                    Return False
                End If
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then
                    Return False
                End If
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then
                    Return False
                End If
                If Not Me.BinSetting.Equals(.BinSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
