Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "ScanToUsb", and stored XML depends on that name.
''' </summary>
<XmlType(TypeName:="ScanToUsb")> _
Public Class CScanToUsb
#Region "Member Variable"
    'On/Offを示す設定値
    Private myEnable As String

    'On/Offを示すもの
    Private Const FUNC_STATUS_ON As String = "On"
    Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

    Public Sub New()
        ' myEnable has no initializer, so this is the only place that gives it "Off". Without it
        ' Enable would start as Nothing and Equals would throw.
        Me.myEnable = FUNC_STATUS_OFF
    End Sub

#Region "Property Set/Get"
    ''' <summary>Accepts Scanning to USBmemory</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CScanToUsb
        Dim rtn As New CScanToUsb

        With rtn
            .Enable = Enable
        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CScanToUsb) As Boolean
        With objInfo
            ' objInfo and this instance's Enable must be non-null. Comparison is ordinal and
            ' case-sensitive.
            If Not Me.Enable.Equals(.Enable) Then Return False
        End With

        Return True
    End Function

#End Region

#Region "XmlIgnore Method"
    ''' <summary>機能が有効(On/Off-True/False)</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only the exact text "Off" reads False. Nothing, empty, "off" and any other text read
            ' True.
            If Me.myEnable = FUNC_STATUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes exactly "On" or "Off", so a value set here always reads back as it was
                ' set.
                Me.myEnable = FUNC_STATUS_ON
            Else
                Me.myEnable = FUNC_STATUS_OFF
            End If
        End Set
    End Property

#End Region
End Class
End Namespace
