' Pairs a device serial number with a function bit status object, serialized under the XML type
' name EnableFunctionInfo2. It has the same shape as CEnableFunctionInfo but holds the enabled
' states as one CFunctionBitStatus instead of a list. Copy hands over the immutable serial number
' string and asks the bit status object for its own copy; Equals compares the serial number first
' and the bit status second.
Imports System.Xml.Serialization

Namespace AdminInfo
#Region "CEnableFunctionInfo2 Class"
    ''' <summary>使用機能情報クラス</summary>
    ''' <remarks>使用機能情報クラス</remarks>
    <XmlType(TypeName:="EnableFunctionInfo2")> _
    Public Class CEnableFunctionInfo2

#Region "Field"

        ''' <summary>デバイスシリアル番号情報</summary>
        Private myDeviceSerialNumber As String = ""

        ''' <summary>機能ビット有効状態情報</summary>
        Private myFunctionBitStatus As New EnableFunctionInfo.CFunctionBitStatus
#End Region

#Region "Property"

        ''' <summary>デバイスシリアル番号</summary>
        ''' <remarks>最大26byte</remarks>
        Public Property DeviceSerialNumber() As String
            Get
                Return myDeviceSerialNumber
            End Get
            Set(ByVal value As String)
                ' No length or format check is applied; a Nothing value makes Equals throw when it
                ' compares serial numbers.
                myDeviceSerialNumber = value
            End Set
        End Property

        ''' <summary>機能ビット有効状態情報</summary>
        Public Property FunctionBitStatus() As EnableFunctionInfo.CFunctionBitStatus
            Get
                Return myFunctionBitStatus
            End Get
            Set(ByVal value As EnableFunctionInfo.CFunctionBitStatus)
                myFunctionBitStatus = value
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
        Public Function Copy() As CEnableFunctionInfo2

            Dim resCopy As New CEnableFunctionInfo2

            With resCopy

                .DeviceSerialNumber = Me.DeviceSerialNumber
                ' If FunctionBitStatus has been set to Nothing, this call throws
                ' NullReferenceException and no copy is returned.
                .FunctionBitStatus = Me.FunctionBitStatus.Copy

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
        Public Function Equals(ByVal objInfo As CEnableFunctionInfo2) As Boolean

            With objInfo

                ' Ordinal, case-sensitive comparison: "X1" and "x1" differ, and a mismatch here
                ' returns False without looking at the bit status.
                If Not DeviceSerialNumber.Equals(.DeviceSerialNumber) Then

                    Return False

                End If

                If Not FunctionBitStatus.Equals(.FunctionBitStatus) Then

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
