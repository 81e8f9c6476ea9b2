' Pairs a device serial number with one CFunctionBitStatus object, and is serialized to XML as the
' EnableFunctionInfo2 type. Copy copies the serial string and asks the status object for its own
' copy. Equals compares the serial number first and the status object second, returning False at
' the first difference.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' オプション情報2
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2
        ''' <summary>
        ''' The serial number starts empty rather than Nothing, because Equals calls String.Equals
        ''' on it directly.
        ''' </summary>
        Private myDeviceSerialNumber As String = ""
        ''' <summary>
        ''' Created when the object is built, so Copy and Equals can call into it on a new instance.
        ''' </summary>
        Private myFunctionBitStatus As EnableFunctionInfo.CFunctionBitStatus = New EnableFunctionInfo.CFunctionBitStatus()

        ''' <summary>
        ''' デバイスシリアルナンバー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceSerialNumber() As String
            Set(ByVal value As String)
                myDeviceSerialNumber = value
            End Set
            Get
                Return myDeviceSerialNumber
            End Get
        End Property

        ''' <summary>
        ''' Optionin情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Set(ByVal value As EnableFunctionInfo.CFunctionBitStatus)
                ' Stores the reference as given, so the object is shared with the caller. Copy is
                ' what produces a separate status object.
                myFunctionBitStatus = value
            End Set
            Get
                Return myFunctionBitStatus
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableFunctionInfo2
            Dim wTarget As CEnableFunctionInfo2 = New CEnableFunctionInfo2()

            With wTarget
                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' CFunctionBitStatus.Copy supplies the new object, so the copy does not share its
                ' status object with this one.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean
            ' objInfo must not be Nothing, because its members are read without a check. The
            ' serial numbers are compared ordinally.
            Dim wOtherPart As CEnableFunctionInfo2 = objInfo

            If Not (Me.DeviceSerialNumber.Equals(wOtherPart.DeviceSerialNumber)) Then
                Return (False)
            End If
            If Not (Me.FunctionBitStatus.Equals(wOtherPart.FunctionBitStatus)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function
    End Class

End Namespace
