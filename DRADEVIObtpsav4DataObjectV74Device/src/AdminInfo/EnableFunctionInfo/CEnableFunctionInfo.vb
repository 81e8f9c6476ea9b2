' Holds a device serial number together with a list of function status entries, serialized under
' the type name EnableFunctionInfo. The constructor sets the serial number to an empty string and
' the list is created at declaration, so neither starts as Nothing. Copy duplicates the serial
' number and takes the list's own Copy. Equals compares the serial number as exact text and then
' delegates to the list's Equals.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminInfo.EnableFunctionInfo
    ''' <summary>
    ''' 機能情報ファイル基本情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo
#Region "定数定義"


#End Region

#Region " メンバ "
        ''' <summary>
        ''' 装置の識別番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceSerialNumber As String


        ''' <summary>
        ''' 機能ステータス情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionStatusList As New CFunctionStatusList

#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' DeviceSerialNumber
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' FunctionStatusList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), _
         XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(CFunctionStatus), Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Get
                ' Because of the XmlArray settings above, the serializer writes the list as an
                ' unqualified wrapper element with one unqualified FunctionStatus element per
                ' entry, each read back as CFunctionStatus.
                Return myFunctionStatusList
            End Get
            Set(ByVal value As CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

#End Region

#Region " コンストラクタ "
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The serial number starts empty rather than Nothing, so Equals can call String.Equals
            ' on it.
            MyBase.New()
            ' ''デフォルト値をセット
            myDeviceSerialNumber = ""
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo
            Dim objInfo As New CEnableFunctionInfo()
            objInfo.DeviceSerialNumber = Me.DeviceSerialNumber
            ' The list is copied through its own Copy, so the result does not share the list
            ' object with this instance.
            objInfo.FunctionStatusList = Me.FunctionStatusList.Copy()

            Return objInfo
        End Function

#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean
            Dim objCompareInfo As CEnableFunctionInfo
            objCompareInfo = CType(objInfo, CEnableFunctionInfo)

            ' objInfo must not be Nothing. The serial number is compared as exact, case-sensitive
            ' text, and a mismatch returns False before the list is examined.
            With objCompareInfo
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then
                    Return False
                End If
                If Not Me.FunctionStatusList.Equals(.FunctionStatusList) Then
                    Return False
                End If

            End With
            objCompareInfo = Nothing
            Return True

        End Function
#End Region


    End Class

End Namespace
