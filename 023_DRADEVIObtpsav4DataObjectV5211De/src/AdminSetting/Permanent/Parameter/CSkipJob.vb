' Holds three skip-job switches as "On"/"Off" strings: Fax and ExcludingFax start as "" and
' FaxJobPrioritySetting as "Off". Each has an XmlIgnore Boolean view: IsFax works on Fax,
' IsEdgeAdjustmentExt on ExcludingFax, and IsFaxJobPrioritySetting on FaxJobPrioritySetting. The
' views read only "On" as True and store "On" or "Off", while Copy and Equals use the raw strings.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' スキップジョブ　[Import]データオブジェクト
	''' </summary>
	''' <remarks></remarks>
	Public Class CSkipJob

#Region "定数定義"
        ''' <summary>
        ''' 共通定数（On）
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 共通定数（Off）
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' .Fax
        ''' </summary>
        ''' <remarks>初期値：""</remarks>
        Private myFax As String
        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As String)
                Me.myFax = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFax() As Boolean
            Get
                ' Empty or Nothing reads as False without changing the stored value, so Fax stays
                ' "" after this read.
                If Me.Fax Is Nothing OrElse Me.Fax.Equals("") Then Return False
                If Me.Fax = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Goes through the Fax property rather than the field; the effect is the same,
                ' since that setter stores the value unchanged.
                If value = True Then
                    Me.Fax = COMMON_ON
                Else
                    Me.Fax = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' .それ以外のジョブ
        ''' </summary>
        ''' <remarks></remarks>
        Private myExcludingFax As String
        Public Property ExcludingFax() As String
            Get
                Return Me.myExcludingFax
            End Get
            Set(ByVal Value As String)
                Me.myExcludingFax = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEdgeAdjustmentExt() As Boolean
            Get
                ' Same rule as IsFax, applied to ExcludingFax: "" or Nothing gives False and is
                ' left as it is.
                If Me.ExcludingFax Is Nothing OrElse Me.ExcludingFax.Equals("") Then Return False
                If Me.ExcludingFax = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.ExcludingFax = COMMON_ON
                Else
                    Me.ExcludingFax = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' .ファクスジョブ優先設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxJobPrioritySetting As String
        <XmlIgnore()> _
        Public Property IsFaxJobPrioritySetting() As Boolean
            Get
                ' Unlike IsFax and IsEdgeAdjustmentExt, this getter writes "Off" back into an
                ' empty or Nothing value, so reading it changes what FaxJobPrioritySetting and
                ' Equals later see.
                If Me.myFaxJobPrioritySetting Is Nothing OrElse Me.myFaxJobPrioritySetting.Equals("") Then
                    Me.myFaxJobPrioritySetting = COMMON_OFF
                End If
                If Me.myFaxJobPrioritySetting = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myFaxJobPrioritySetting = COMMON_ON
                Else
                    Me.myFaxJobPrioritySetting = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' This is the string form that XmlSerializer writes; its Boolean view above is excluded by
        ''' XmlIgnore.
        ''' </summary>
        Public Property FaxJobPrioritySetting() As String
            Get
                Return Me.myFaxJobPrioritySetting
            End Get
            Set(ByVal Value As String)
                Me.myFaxJobPrioritySetting = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myFax = ""
            Me.myExcludingFax = ""
            ' This field starts at "Off" while the other two start at "". On a new instance, Fax
            ' therefore reads back "" but FaxJobPrioritySetting reads back "Off".
            Me.myFaxJobPrioritySetting = COMMON_OFF
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーしたClass</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSkipJob
            Dim Ret As New CSkipJob
            With Ret
                .Fax = Me.Fax
                .ExcludingFax = Me.ExcludingFax
                .FaxJobPrioritySetting = Me.FaxJobPrioritySetting
            End With
            Return Ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等価 True / 非等価 False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSkipJob) As Boolean
            With objInfo
                ' Compares the stored text, not the Boolean views: Fax "" against "Off" is a
                ' difference although IsFax gives False for both. objInfo and this instance's
                ' strings must not be Nothing.
                If Me.Fax.Equals(.Fax) = False Then Return False
                If Me.ExcludingFax.Equals(.ExcludingFax) = False Then Return False
                If Me.FaxJobPrioritySetting.Equals(.FaxJobPrioritySetting) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
