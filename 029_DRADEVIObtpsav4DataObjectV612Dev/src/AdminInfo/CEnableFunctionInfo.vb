' Pairs a device serial number with a list of per-function status entries. The list is written to
' XML as an array whose items are FunctionStatus elements, both without namespace qualification.
' Copy duplicates the serial string and takes the list from its own Copy. Equals compares the
' serial first and then the list.
Option Strict On
Option Explicit On 

Namespace AdminInfo

    ''' <summary>
    ''' 使用可能機能一覧情報（代表）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("EnableFunctionInfo")> _
Public Class CEnableFunctionInfo


#Region "メンバー変数"
        ''' <summary>シリアルナンバー</summary>
        Private myDeviceSerialNumber As String = ""

        ''' <summary>各機能の状態リスト</summary>
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList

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
        <System.Xml.Serialization.XmlArrayItem("FunctionStatus", GetType(EnableFunctionInfo.CFunctionStatus), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                ' The attributes on this property make each list entry serialize as an unqualified
                ' FunctionStatus element inside an unqualified array element.
                Return myFunctionStatusList
            End Get
            Set(ByVal Value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = Value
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
        Public Function Copy() As CEnableFunctionInfo

            Dim objInstanceData As New CEnableFunctionInfo      'コピー先インスタンス
            Dim objOriginal As CEnableFunctionInfo = Me         '自インスタンス

            With objInstanceData            'コピー処理実行
                .DeviceSerialNumber = objOriginal.DeviceSerialNumber
                ' The list is taken from its own Copy rather than shared by reference; the serial
                ' is a string, so assigning it is enough.
                .FunctionStatusList = objOriginal.FunctionStatusList.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            ' objInfo must not be Nothing, and neither may the serial number or list on this side.
            Dim thisTarget As CEnableFunctionInfo = objInfo     '比較対象

            '等価比較
            If Not Me.DeviceSerialNumber.Equals(thisTarget.DeviceSerialNumber) Then Return (False)
            ' The serial is compared ordinally first; the list comparison runs only when the
            ' serials match.
            If Not Me.FunctionStatusList.Equals(thisTarget.FunctionStatusList) Then Return (False)

            Return (True)

        End Function

#End Region

    End Class

End Namespace
