' Holds the permanent power-saving settings: two Parameter sub-objects and a SavePowerKey string.
' Copy fills a new instance through the sub-objects' own Copy and assigns the string directly.
' Equals compares the three properties in order and returns False at the first mismatch.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CPower

        Private myLowPower As New Parameter.CLowPower()

        Private mySleepMode As New Parameter.CSleepMode()

        ''' <summary>
        ''' Starts as SavePowerKey_LowPower; the two constants at the end of the class are the
        ''' values named here, but the setter accepts any string without checking.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower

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

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトのコピー
        '引数:
        '   内容
        '   入力：なし
        '   出力：オブジェクト
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Function Copy() As CPower
            Dim objInfo As New CPower()
            With objInfo
                ' The new CPower already holds default sub-objects from its field initializers;
                ' both are replaced here by copies of Me's.
                .LowPower = Me.LowPower.Copy()
                .SleepMode = Me.SleepMode.Copy()
                .SavePowerKey = Me.SavePowerKey
            End With
            Return objInfo
        End Function

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトの比較
        '引数:
        '   内容
        '   objInfo  比較先のオブジェクト
        '   入力：
        '   出力：True / False
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            ' Passing Nothing as objInfo throws NullReferenceException at the first member access.
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If

                If Not Me.SleepMode.Equals(.SleepMode) Then
                    Return False
                End If

                ' An ordinal, case-sensitive comparison, so "lowpower" does not match "LowPower";
                ' it throws NullReferenceException if this object's SavePowerKey is Nothing.
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public Const SavePowerKey_LowPower As String = "LowPower"

        Public Const SavePowerKey_SleepMode As String = "SleepMode"
    End Class
End Namespace
