' Holds the on/off switch of the Scan to USB setting as the string Enable, which XmlSerializer
' writes under the type name ScanToUsb. IsEnable is an XmlIgnore Boolean view of the same field.
' Reading it treats every value except "Off" as enabled, and writing it stores "On" or "Off". A
' new instance starts at "Off". Copy and Equals work on the raw string, so "On" and another
' non-"Off" value both read as enabled but are not equal.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' ScanToUsbServiceのデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="ScanToUsb")> _
	Public Class CScanToUsb

        ''' <summary>
        ''' Enableのgetは"On","Off"を返すが、内部で保持しているステータスは真偽値だけない。
        ''' SCの仕様上、On/Offでの戻り値となるが、OFF以外はすべて有効のため、On判定であればTrueを返すこととする。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only a value equal to "Off" gives False; an empty string or Nothing also reads
                ' as enabled.
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so after any assignment
                ' through IsEnable the Enable property returns "On" or "Off".
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#Region "定数定義"
        ''' <summary>
        ''' Enableの定数（On）
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' Enableの定数（Off）
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' [Enable]：機能使用の有無
        ''' </summary>
        ''' <remarks>初期値：Off</remarks>
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting at "Off" makes IsEnable read False on a new instance until Enable or
            ' IsEnable is set.
            Me.myEnable = FUNC_STATUS_OFF
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーしたCScanToUsbクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScanToUsb
            Dim Ret As New CScanToUsb
            With Ret
                .Enable = Me.Enable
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
        Public Overloads Function Equals(ByVal objInfo As CScanToUsb) As Boolean
            With objInfo
                ' Compares the raw strings ordinally. objInfo must not be Nothing, and this side's
                ' Enable must not be Nothing either.
                If Me.Enable.Equals(.Enable) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
