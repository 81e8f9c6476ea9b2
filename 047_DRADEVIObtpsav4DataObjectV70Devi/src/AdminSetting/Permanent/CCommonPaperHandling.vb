' Holds common paper-handling settings as plain string options plus four nested setting objects.
' Copy and Equals walk the same eleven members in the same order. Nested objects are copied
' through their own Copy and compared through their own Equals. ManualTrayPCPrintOverwrite alone
' has an "On"/"Off" Boolean view, and reading that view can rewrite the stored string.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses "CommonPaperHandling" as the XML type name for this class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CommonPaperHandling")>
    Public Class CCommonPaperHandling

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only values the Boolean view ever writes.
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

#Region " Properties "

        Private myAutoTraySelect As New CAutoTraySelect

        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As CAutoTraySelect)
                myAutoTraySelect = value
            End Set
        End Property

        ''' <summary>
        ''' String options default to "" rather than Nothing, so Equals can call instance Equals on
        ''' them for a new instance. Assigning Nothing through a setter makes Equals throw when it
        ''' reaches that property on Me's side.
        ''' </summary>
        Private myTrayUnmatch As String = ""

        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property

        Private myListPrintTray As String = ""

        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property

        Private myReceivePrint As New CReceivePrint

        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As CReceivePrint)
                myReceivePrint = value
            End Set
        End Property

        Private myJobOffset As String = ""

        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property

        Private myControlPrintJobWhenCopying As String = ""

        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        Private myOutputTrayPriority As New COutputTrayPriority

        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property

        Private myFinisherWaring As String = ""

        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property

        Private myPrintBlankPage As String = ""

        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property

        Private myBinSetting As New CBinSetting

        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As CBinSetting)
                myBinSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Manual Tray PC Print Overwrite
        ''' </summary>
        Private myManualTrayPCPrintOverwrite As String = COMMON_ON

        ''' <summary>
        ''' Defaults to COMMON_ON, unlike the other strings, so a new instance reports
        ''' IsManualTrayPCPrintOverwrite as True.
        ''' </summary>
        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                Return myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal value As String)
                myManualTrayPCPrintOverwrite = value
            End Set
        End Property

        ''' <summary>
        ''' Manual Tray PC Print Overwrite
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty value is stored as
                ' "Off" before the test. For example, after setting ManualTrayPCPrintOverwrite to
                ' "", reading this returns False, and ManualTrayPCPrintOverwrite then returns
                ' "Off". An Equals against an instance still holding "" then becomes False.
                If String.IsNullOrEmpty(myManualTrayPCPrintOverwrite) Then
                    myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
                ' This is an ordinal, case-sensitive match, so "on" reads as False.
                If myManualTrayPCPrintOverwrite.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Only COMMON_ON or COMMON_OFF is written. XmlIgnore keeps this Boolean view out
                ' of the XML, which carries the string property instead.
                If Value = True Then
                    myManualTrayPCPrintOverwrite = COMMON_ON
                Else
                    myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' copy itself
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>copy itself</remarks>
        Public Function Copy() As CCommonPaperHandling

            Dim objInfo As New CCommonPaperHandling
            ' Nested settings are copied through their own Copy, so the result does not share them
            ' with Me. Each must be non-Nothing.
            objInfo.AutoTraySelect = Me.AutoTraySelect.Copy
            objInfo.TrayUnmatch = Me.TrayUnmatch
            objInfo.ListPrintTray = Me.ListPrintTray
            objInfo.ReceivePrint = Me.ReceivePrint.Copy
            objInfo.JobOffset = Me.JobOffset
            objInfo.ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
            objInfo.OutputTrayPriority = Me.OutputTrayPriority.Copy
            objInfo.FinisherWaring = Me.FinisherWaring
            objInfo.PrintBlankPage = Me.PrintBlankPage
            objInfo.BinSetting = Me.BinSetting.Copy
            ' Same-class access lets this copy the private field directly. The value is carried
            ' over unchanged, including an empty one.
            objInfo.myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
            Return objInfo
        End Function

        ''' <summary>
        ''' judge whether calling instance has same values as passed instance
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True  : have same values
        ''' False : have different value</returns>
        ''' <remarks>judge equality of values</remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' objInfo must not be Nothing. Strings are compared ordinally and case-sensitively,
            ' nested settings by their own Equals, and the checks stop at the first difference.
            With objInfo


                If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then
                    Return False
                End If

                If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then
                    Return False
                End If

                If Me.ListPrintTray.Equals(.ListPrintTray) = False Then
                    Return False
                End If

                If Me.ReceivePrint.Equals(.ReceivePrint) = False Then
                    Return False
                End If

                If Me.JobOffset.Equals(.JobOffset) = False Then
                    Return False
                End If

                If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then
                    Return False
                End If

                If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then
                    Return False
                End If

                If Me.FinisherWaring.Equals(.FinisherWaring) = False Then
                    Return False
                End If

                If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then
                    Return False
                End If

                If Me.BinSetting.Equals(.BinSetting) = False Then
                    Return False
                End If

                ' Compares the raw fields, so "" and "Off" differ even though both read as False
                ' through IsManualTrayPCPrintOverwrite.
                If Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

    End Class


End Namespace
