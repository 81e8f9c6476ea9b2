' Holds alert settings as serializable data: an enable flag, a report address and a report time,
' all kept as strings, plus a nested CReportItem. Copy builds a new CAlert field by field and
' hands the nested item to its own Copy. Equals compares the same four fields in the same order
' and stops at the first difference.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Import "

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

#End Region

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' アラート設定のData Objectクラス
    ''' </summary>
    <System.Serializable()> _
    Public Class CAlert

#Region " Field Parameter "
        ''' <summary>
        ''' The flag is text, not Boolean. A new instance starts as "False", and the setter stores
        ''' any string unchanged.
        ''' </summary>
        Private myEnable As String = "False"
        Private myReportAddress As String = ""
        Private myReportTime As String = ""
        ''' <summary>
        ''' Each instance creates its own CReportItem, so ReportItem is not Nothing unless a caller
        ''' assigns Nothing.
        ''' </summary>
        Private myReportItem As New CReportItem
#End Region

#Region " Property "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get

            Set(ByVal Value As String)
                myReportAddress = Value
            End Set
        End Property

        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get

            Set(ByVal Value As String)
                myReportTime = Value
            End Set
        End Property

        Public Property ReportItem() As CReportItem
            Get
                Return myReportItem
            End Get

            Set(ByVal Value As CReportItem)
                myReportItem = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        Public Sub New()
        End Sub

#End Region

#Region " メソッド "
        ''' <summary>すべてのフィールドの情報を別のインスタンスにコピーする</summary>
        Public Function Copy() As CAlert

            Dim wkCopySetting As New CAlert()
            With wkCopySetting
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                ' The strings above can share references because .NET strings are immutable. The
                ' nested item is passed through CReportItem.Copy rather than assigned directly.
                .ReportItem = Me.ReportItem.Copy

            End With

            Return wkCopySetting
        End Function

        ''' <summary>すべてのフィールドの値が等しいか比較する</summary>
        Public Function Equals(ByVal objInfo As CAlert) As Boolean

            ' String.Equals here is ordinal and case-sensitive. A Nothing field on objInfo gives
            ' False, but a Nothing field on this instance, or objInfo itself being Nothing, throws
            ' NullReferenceException. This overload takes CAlert, so a comparison made through an
            ' Object reference falls back to reference equality.
            If (Me.Enable.Equals(objInfo.Enable) = False) Then
                Return False
            End If
            If (Me.ReportAddress.Equals(objInfo.ReportAddress) = False) Then
                Return False
            End If
            If (Me.ReportTime.Equals(objInfo.ReportTime) = False) Then
                Return False
            End If
            '⇒ 1つのフィールドが別の独自データ型(クラス)を格納している場合、そのクラスの EQUALS メソッドを呼び出す
            If (Me.ReportItem.Equals(objInfo.ReportItem) = False) Then
                Return False
            End If

            ' Reached only when all four fields match.
            Return True
        End Function
#End Region

    End Class
End Namespace
