' Holds a device serial number, like CEnableFunctionInfo, but in place of the status list it holds
' a single EnableFunctionInfo.CFunctionBitStatus object. Copy duplicates the serial and takes the
' status object from its own Copy. Equals compares the serial and then the status object.
Option Strict On
Option Explicit On 

Namespace AdminInfo

    ''' <summary>
    ''' 使用可能機能一覧情報（代表）２
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("EnableFunctionInfo2")> _
Public Class CEnableFunctionInfo2


#Region "メンバー変数"
        ''' <summary>シリアルナンバー</summary>
        Private myDeviceSerialNumber As String = ""

        ''' <summary>各機能の状態リスト</summary>
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus

#End Region

#Region "公開プロパティー"
        ''' <summary>シリアルナンバー</summary>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal Value As String)
                myDeviceSerialNumber = Value
            End Set
        End Property

        ''' <summary>各機能の状態リスト</summary>
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionBitStatus)
                ' The reference is stored unchanged. Copy and Equals both call into it, so it must
                ' not be Nothing when they run.
                myFunctionBitStatus = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo2

            Dim objInstanceData As New CEnableFunctionInfo2      'コピー先インスタンス
            Dim objOriginal As CEnableFunctionInfo2 = Me         '自インスタンス

            With objInstanceData            'コピー処理実行
                .DeviceSerialNumber = objOriginal.DeviceSerialNumber
                ' The bit status is taken from its own Copy rather than shared with this instance.
                .FunctionBitStatus = objOriginal.FunctionBitStatus.Copy()
            End With

            Return objInstanceData
        End Function

#End Region


#Region "等価チェック"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            ' objInfo must not be Nothing, and this object's serial must not be Nothing either.
            Dim thisTarget As CEnableFunctionInfo2 = objInfo     '比較対象

            '等価比較
            If Not Me.DeviceSerialNumber.Equals(thisTarget.DeviceSerialNumber) Then Return (False)
            ' Reached only when the serial numbers match exactly under ordinal comparison.
            If Not Me.FunctionBitStatus.Equals(thisTarget.FunctionBitStatus) Then Return (False)

            Return (True)

        End Function

#End Region

    End Class

End Namespace
