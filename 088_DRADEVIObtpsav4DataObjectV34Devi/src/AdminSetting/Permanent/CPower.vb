' Groups the low power and sleep mode parameter objects with a text key, SavePowerKey, whose named
' values are the two SavePowerKey_ constants. Copy builds a new group from each part's Copy plus
' the same key string. Equals compares the two objects and then the key, stopping at the first
' difference.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer reads and writes this type under the name Power instead of CPower.
    ''' </summary>
    <XmlType("Power")> _
    Public Class CPower

#Region "Constants"

        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

#End Region
#Region "Members"
        Private myLowPower As New Parameter.CLowPower
        Private mySleepMode As New Parameter.CSleepMode
        ''' <summary>
        ''' The key starts as "LowPower", so a new object keeps that value, and so does one read
        ''' from XML without a SavePowerKey element.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
#End Region

#Region "Propaties"
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal value As Parameter.CLowPower)
                myLowPower = value
            End Set
        End Property
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal value As Parameter.CSleepMode)
                mySleepMode = value
            End Set
        End Property
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal value As String)
                mySavePowerKey = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPower
            Dim objCopy As New CPower
            With objCopy
                .LowPower = LowPower.Copy
                .SleepMode = SleepMode.Copy
                .SavePowerKey = SavePowerKey
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Me.LowPower.Equals(.LowPower) = False Then Return False
                If Me.SleepMode.Equals(.SleepMode) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "lowpower" does not match
                ' "LowPower"; a Nothing key on this side throws NullReferenceException.
                If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
