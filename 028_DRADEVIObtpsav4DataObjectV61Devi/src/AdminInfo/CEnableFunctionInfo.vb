' Defines two XML-serializable records of a device's enabled functions, each keyed by a device
' serial number. CEnableFunctionInfo keeps the functions as a list of CFunctionStatus entries.
' CEnableFunctionInfo2 keeps them in a single CFunctionBitStatus object. Both construct their
' child in New, copy it through the child's own Copy, and compare the serial number first and then
' the child, stopping at the first difference.
Option Explicit On 
Option Strict On

Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.EnableFunctionInfo


Namespace AdminInfo

    ''' <summary>
    ''' 有効機能フラグ情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="EnableFunctionInfo")> _
    Public Class CEnableFunctionInfo

#Region "Member"
        ''' <summary>
        ''' Starts as empty text and is compared ordinally in Equals, so serial numbers that differ
        ''' only in letter case do not match.
        ''' </summary>
        Private myDeviceSerialNumber As String
        ''' <summary>
        ''' Serialized through the attributes on FunctionStatusList as a wrapper element whose
        ''' children are named FunctionStatus and typed CFunctionStatus. Both the wrapper and its
        ''' children are written without namespace qualification.
        ''' </summary>
        Private myFunctionStatusList As CFunctionStatusList
#End Region

#Region "Property"
        ''' <summary>機器シリアル</summary>
        Public Property DeviceSerialNumber() As String
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property

        ''' <summary>機能ステータスリスト</summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="FunctionStatus", Type:=GetType(CFunctionStatus), Form:=XmlSchemaForm.Unqualified)> _
        Public Property FunctionStatusList() As CFunctionStatusList
            Set(ByVal value As CFunctionStatusList)
                myFunctionStatusList = value
            End Set
            Get
                Return myFunctionStatusList
            End Get
        End Property

#End Region

#Region "Method"
        Public Sub New()
            myDeviceSerialNumber = ""
            ' Created here so Copy and Equals can call into the list on a fresh instance without a
            ' null check.
            myFunctionStatusList = New CFunctionStatusList
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo
            Dim cpy As New CEnableFunctionInfo

            With cpy
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' The list comes from CFunctionStatusList.Copy rather than Me's reference, so
                ' changing its entries on the copy does not touch this instance's list object.
                .FunctionStatusList = Me.FunctionStatusList.Copy
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す。</remarks>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo) As Boolean

            ' objInfo must not be Nothing. The serial number is checked first, and the list is
            ' compared only when the serial numbers match.
            With objInfo
                ' 機器シリアル
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If

                ' 機能ステータスリスト
                If Me.FunctionStatusList.Equals(.FunctionStatusList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' 有効機能フラグ情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

#Region "Member"
        Private myDeviceSerialNumber As String
        ''' <summary>
        ''' Created in New. Copy and Equals use it without a null check, so assigning Nothing
        ''' through FunctionBitStatus makes them throw.
        ''' </summary>
        Private myFunctionBitStatus As CFunctionBitStatus
#End Region

#Region "Property"
        ''' <summary>機器シリアル</summary>
        Public Property DeviceSerialNumber() As String
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property

        ''' <summary>集約機能</summary>
        Public Property FunctionBitStatus() As CFunctionBitStatus
            Set(ByVal value As CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
            Get
                Return myFunctionBitStatus
            End Get
        End Property

#End Region

#Region "Method"
        Public Sub New()
            myDeviceSerialNumber = ""
            myFunctionBitStatus = New CFunctionBitStatus
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo2
            Dim cpy As New CEnableFunctionInfo2

            With cpy
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' Takes the bit status from its own Copy instead of sharing Me's reference.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す。</remarks>
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean

            ' objInfo must not be Nothing. As in CEnableFunctionInfo, the serial number is
            ' compared ordinally first, and FunctionBitStatus is compared only when the serial
            ' numbers match.
            With objInfo
                ' 機器シリアル
                If Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) = False Then
                    Return False
                End If

                ' 機能ビットステータス
                If Me.FunctionBitStatus.Equals(.FunctionBitStatus) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
