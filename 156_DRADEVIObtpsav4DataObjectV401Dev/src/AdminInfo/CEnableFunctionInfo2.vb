' Holds one device's serial number together with a CFunctionBitStatus object, and is serialized
' under the XML type name EnableFunctionInfo2. Copy builds a fresh instance, copies the serial
' number string, and gets the nested status from CFunctionBitStatus.Copy instead of reusing the
' reference. Equals checks the serial number first and then hands the nested comparison to the
' status object's own Equals. It stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo


    '''<remarks>
    ''' 情報更新要求時の、通信情報
    '''</remarks>
    <Serializable(), XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

#Region "メンバー"

        ''' <summary>
        ''' デバイスのシリアルナンバー
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceSerialNumber As String = ""

        ''' <summary>
        ''' デバイスのシリアルナンバー
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                ' The setter does no validation, so Nothing can be stored. Equals would then fail
                ' when it calls Me.DeviceSerialNumber.Equals.
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスの有効機能情報
        ''' </summary>
        ''' <remarks>コピー、ファックス、プリンター、スキャン、スキャン後送信の情報を保持</remarks>
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus
        ''' <summary>
        ''' デバイスの有効機能情報
        ''' </summary>
        ''' <remarks>コピー、ファックス、プリンター、スキャン、スキャン後送信の情報を保持</remarks>
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CEnableFunctionInfo2
            Dim objCopy As New CEnableFunctionInfo2
            With objCopy
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' Assigning Me.FunctionBitStatus directly would leave both instances holding the
                ' same object, so a change made through one would show through the other.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy()
            End With
            Return objCopy
        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2013/02/27</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean

            ' Nothing is not checked here. objInfo must be non-null, and this instance's serial
            ' number must be non-null, because Equals is called on it.
            With objInfo

                'デバイスのシリアルナンバー
                If Not Me.DeviceSerialNumber.Equals(.DeviceSerialNumber) Then Return False

                'デバイスの有効機能情報
                If Not Me.FunctionBitStatus.Equals(.FunctionBitStatus) Then Return False

            End With

            ' This line is reached only when both the serial number and the function status
            ' matched.
            Return True

        End Function
#End Region

#Region "保持しているデータ全体の大小比較処理"
#End Region

    End Class

End Namespace
