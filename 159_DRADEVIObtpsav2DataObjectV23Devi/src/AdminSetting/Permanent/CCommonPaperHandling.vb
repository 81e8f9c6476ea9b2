' Collects the shared paper-handling choices that affect output: six plain string settings plus
' four nested objects for automatic tray selection, receive printing, output tray priority and bin
' setting. The constructor gives each string an empty value and each nested member a new instance,
' so Copy and Equals can reach every member without null checks. Copy assigns the strings directly
' and calls the nested objects' Copy methods. Equals checks the ten members in declaration order
' and returns False at the first mismatch. A member added later must be handled in the
' constructor, Copy and Equals, or copies and comparisons will silently ignore it.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 其他設置，影響輸出功能的設置
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CCommonPaperHandling
        ''' <summary>
        ''' The setters of nested members store the given reference as is, so an assigned object
        ''' stays shared with the caller until Copy is used.
        ''' </summary>
        Private myAutoTraySelect As Parameter.CAutoTraySelect
        ''' <summary>
        ''' String fields hold their values as text, and Equals compares them ordinally and
        ''' case-sensitively.
        ''' </summary>
        Private myTrayUnmatch As String
        Private myListPrintTray As String
        Private myReceivePrint As Parameter.CReceivePrint
        Private myJobOffset As String
        ''' <summary>
        ''' Like the other string settings, the value is stored as given, and nothing in this class
        ''' checks it against a set of expected values.
        ''' </summary>
        Private myControlPrintJobWhenCopying As String
        Private myOutputTrayPriority As Parameter.COutputTrayPriority
        ''' <summary>
        ''' FinisherWaring is also the public property name, and XmlSerializer uses property names
        ''' as element names by default, so renaming it changes the element name written and read
        ''' for this value.
        ''' </summary>
        Private myFinisherWaring As String
        Private myPrintBlankPage As String
        Private myBinSetting As Parameter.CBinSetting

        ''' <summary>
        ''' 自動紙匣選擇
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As Parameter.CAutoTraySelect)
                myAutoTraySelect = value
            End Set
        End Property
        ''' <summary>
        ''' 收送紙匣規格不符檢測顯示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property
        ''' <summary>
        ''' 清單列印紙匣
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property
        ''' <summary>
        ''' 傳真原稿接收列印
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As Parameter.CReceivePrint)
                myReceivePrint = value
            End Set
        End Property
        ''' <summary>
        ''' 一個工作的即時列印是否錯開
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property
        ''' <summary>
        ''' 是否要遵循影印掃描工作中設置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property
        ''' <summary>
        ''' 輸出托盤優先設置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As Parameter.COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property
        ''' <summary>
        ''' 後處理模式設置錯誤通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property
        ''' <summary>
        ''' 空白頁列印
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property
        ''' <summary>
        ''' 分頁控制顯示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As Parameter.CBinSetting)
                myBinSetting = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' Nested settings start as fresh instances rather than Nothing, and Copy and Equals
            ' depend on this because they call methods on them directly.
            myAutoTraySelect = New Parameter.CAutoTraySelect          '自動紙匣選擇
            myTrayUnmatch = "" '收送紙匣規格不符檢測顯示
            myListPrintTray = "" '清單列印紙匣
            myReceivePrint = New Parameter.CReceivePrint          '傳真原稿接收列印
            myJobOffset = "" '一個工作的即時列印是否錯開
            myControlPrintJobWhenCopying = ""                 '是否要遵循影印掃描工作中設置
            myOutputTrayPriority = New Parameter.COutputTrayPriority         '輸出托盤優先設置
            myFinisherWaring = "" '後處理模式設置錯誤通知
            myPrintBlankPage = "" '空白頁列印
            myBinSetting = New Parameter.CBinSetting                     '分頁控制顯示
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' The new instance is built first, so the nested objects its constructor created are
            ' immediately replaced by copies of this object's ones.
            Dim objInfo As New CCommonPaperHandling

            With objInfo
                ' Calling Copy on each nested object gives the result its own instance. Assigning
                ' Me.AutoTraySelect directly would make both objects share and mutate the same
                ' tray selection.
                .AutoTraySelect = Me.AutoTraySelect.Copy
                ' Strings can be assigned directly because they are immutable.
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                ' This is the last nested copy, and together with the three above it means no
                ' nested object is shared between this instance and the result.
                .BinSetting = Me.BinSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither object may hold Nothing in any member, because
        ''' every comparison calls Equals on Me's member and reads objInfo's member without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            With objInfo
                ' Nested comparisons defer to each parameter type's own Equals, so that type's
                ' notion of equality decides this result.
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then
                    Return False
                End If
                ' A differing string stops the check here. For example, "On" against "on" returns
                ' False because String.Equals is ordinal.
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
                ' Reaching this check means the nine earlier members all matched, so only
                ' BinSetting remains before True is returned.
                If Not Me.BinSetting.Equals(.BinSetting) Then
                    Return False
                End If
            End With
            Return True

        End Function
    End Class
End Namespace
