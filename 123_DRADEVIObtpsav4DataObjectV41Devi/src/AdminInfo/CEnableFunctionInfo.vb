' Carries a device serial number together with a list of per-function enabled states, serialized
' under the XML type name EnableFunctionInfo. XmlSerializer writes the list property as an array
' element whose items are named FunctionStatus and typed as EnableFunctionInfo.CFunctionStatus,
' both without namespace qualification. Copy and Equals treat the serial number as a plain string
' and delegate the list to its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminInfo
#Region "CEnableFunctionInfo Class"
    ''' <summary>使用機能情報クラス</summary>
    ''' <remarks>使用機能情報クラス</remarks>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

#Region "Field"

        ''' <summary>デバイスシリアル番号情報</summary>
        Private myDeviceSerialNumber As String = ""

        ''' <summary>機能有効状態リスト情報</summary>
        Private myFunctionStatusList As New EnableFunctionInfo.CFunctionStatusList
#End Region

#Region "Property"

        ''' <summary>デバイスシリアル番号</summary>
        ''' <remarks>最大26byte</remarks>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                ' The remark gives 26 bytes as the maximum, but the setter stores any string
                ' unchecked; a Nothing value here makes Equals throw when it calls
                ' DeviceSerialNumber.Equals.
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>機能有効状態リスト情報</summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArrayItem(ElementName:="FunctionStatus", _
                        Form:=Xml.Schema.XmlSchemaForm.Unqualified, _
                              Type:=GetType(EnableFunctionInfo.CFunctionStatus))> _
        Public Property FunctionStatusList() As EnableFunctionInfo.CFunctionStatusList
            Get
                Return myFunctionStatusList
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionStatusList)
                myFunctionStatusList = value
            End Set
        End Property

#End Region

#Region "Constructor"

#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' 使用機能情報クラスのコピーを作成
        ''' </summary>
        ''' <returns>使用機能情報クラスコピーのインスタンス</returns>
        ''' <remarks>使用機能情報クラスのコピーを作成する</remarks>
        Public Function Copy() As CEnableFunctionInfo

            Dim resCopy As New CEnableFunctionInfo

            With resCopy

                ' Strings are immutable, so handing the same serial number string to the copy is
                ' enough; only the list needs its own Copy call.
                .DeviceSerialNumber = Me.DeviceSerialNumber
                .FunctionStatusList = Me.FunctionStatusList.Copy

            End With

            Return resCopy

        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' 使用機能情報クラスの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象使用機能情報クラスのインスタンス</param>
        ''' <returns><c>True</c>：インスタンス内のプロパティ値が全て一致<br/>
        '''          <c>False</c>：インスタンス内のプロパティ値が1つでも異なる</returns>
        ''' <remarks>使用機能情報クラスの比較を行う</remarks>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean

            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "AB1" and "ab1", or values
                ' differing only by trailing spaces, count as different serial numbers.
                If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then

                    Return False

                End If

                ' The list comparison runs only when the serial numbers already match.
                If Not FunctionStatusList.Equals(.FunctionStatusList) Then

                    Return False

                End If

            End With



            Return True

        End Function
#End Region

#End Region

    End Class
#End Region
End Namespace
