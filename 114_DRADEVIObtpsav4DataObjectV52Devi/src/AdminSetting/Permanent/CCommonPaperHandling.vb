' Groups shared paper-handling settings: six plain string values and four nested setting objects
' for automatic tray selection, receive printing, output tray priority and bins. Each nested
' object is created with the instance. Copy rebuilds the whole group, copying strings directly and
' sending nested objects through their own Copy. Equals walks the same ten fields in declaration
' order and returns False at the first mismatch.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Import "

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter


#End Region

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 用紙処理共通設定のData Objectクラス
    ''' </summary>
    <System.Serializable()> _
    Public Class CCommonPaperHandling

#Region " Field Parameter "
        ''' <summary>
        ''' Nested objects are created per instance, so a fresh CCommonPaperHandling never shares
        ''' them with another.
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect
        ''' <summary>
        ''' String settings start as empty strings rather than Nothing, which lets Equals call
        ''' String.Equals on them for a newly constructed object.
        ''' </summary>
        Private myTrayUnmatch As String = ""
        Private myListPrintTray As String = ""
        Private myReceivePrint As New CReceivePrint
        Private myJobOffset As String = ""
        Private myControlPrintJobWhenCopying As String = ""
        Private myOutputTrayPriority As New COutputTrayPriority
        ''' <summary>
        ''' The class is marked Serializable, so binary serialization records field names such as
        ''' myFinisherWaring. Renaming a field therefore changes the stored form.
        ''' </summary>
        Private myFinisherWaring As String = ""
        Private myPrintBlankPage As String = ""
        Private myBinSetting As New CBinSetting

#End Region

#Region " Property "
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get

            Set(ByVal Value As CAutoTraySelect)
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

        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get

            Set(ByVal Value As CReceivePrint)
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

        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get

            Set(ByVal Value As COutputTrayPriority)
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

        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get

            Set(ByVal Value As CBinSetting)
                myBinSetting = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' All defaults come from the field initializers above. XmlSerializer needs this public
        ''' parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "
        ''' <summary>すべてのフィールドの情報を別のインスタンスにコピーする</summary>
        Public Function Copy() As CCommonPaperHandling

            Dim wkCopySetting As New CCommonPaperHandling()
            With wkCopySetting
                ' Every nested property must be non-Nothing here, because Copy is called on each
                ' of them.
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

            Return wkCopySetting
        End Function

        ''' <summary>すべてのフィールドの値が等しいか比較する</summary>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' Checks run in field order and stop at the first difference. String checks are
            ' ordinal and case-sensitive, so "On" and "on" count as different. A Nothing string on
            ' objInfo yields False, but one on this instance throws.
            If (Me.AutoTraySelect.Equals(objInfo.AutoTraySelect) = False) Then
                Return False
            End If
            If (Me.TrayUnmatch.Equals(objInfo.TrayUnmatch) = False) Then
                Return False
            End If
            If (Me.ListPrintTray.Equals(objInfo.ListPrintTray) = False) Then
                Return False
            End If
            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.ReceivePrint.Equals(objInfo.ReceivePrint) = False) Then
                Return False
            End If
            If (Me.JobOffset.Equals(objInfo.JobOffset) = False) Then
                Return False
            End If
            If (Me.ControlPrintJobWhenCopying.Equals(objInfo.ControlPrintJobWhenCopying) = False) Then
                Return False
            End If
            ' Same delegation to the nested class's Equals as ReceivePrint and BinSetting.
            If (Me.OutputTrayPriority.Equals(objInfo.OutputTrayPriority) = False) Then
                Return False
            End If
            If (Me.FinisherWaring.Equals(objInfo.FinisherWaring) = False) Then
                Return False
            End If
            If (Me.PrintBlankPage.Equals(objInfo.PrintBlankPage) = False) Then
                Return False
            End If
            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.BinSetting.Equals(objInfo.BinSetting) = False) Then
                Return False
            End If

            ' Reached only when all ten fields match.
            Return True
        End Function
#End Region

    End Class
End Namespace
