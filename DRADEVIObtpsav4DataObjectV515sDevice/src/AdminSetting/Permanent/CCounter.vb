' Groups the counter settings, a size-counter collection and a function-count setting, into one
' data object that can be duplicated and compared as a whole. Both members are created at
' declaration, so a fresh instance already has objects for Copy and Equals to call into. Copy and
' Equals simply delegate to the members' own Copy and Equals methods, so those classes decide how
' deep the copy goes and what counts as equal.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' カウンタ設定のData Objectクラス
    ''' </summary>
    <System.Serializable()> _
    Public Class CCounter

#Region " Field Parameter "
        Private mySizeCounterSettingList As New CSizeCounterSettingCollection
        Private myFunctionCountSetting As New CFunctionCountSetting
#End Region

#Region " Property "
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal Value As CSizeCounterSettingCollection)
                mySizeCounterSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' 機能別集計の設定項目
        ''' </summary>
        ''' <remarks>機能別集計の設定項目を取得する</remarks>
        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return myFunctionCountSetting
            End Get
            Set(ByVal Value As CFunctionCountSetting)
                myFunctionCountSetting = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        Public Sub New()
        End Sub

#End Region

#Region " メソッド "
        ''' <summary>すべてのフィールドの情報を別のインスタンスにコピーする</summary>
        Public Function Copy() As CCounter

            Dim wkCopySetting As New CCounter()
            With wkCopySetting
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
                .FunctionCountSetting = Me.FunctionCountSetting.Copy
            End With

            Return wkCopySetting
        End Function

        ''' <summary>すべてのフィールドの値が等しいか比較する</summary>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean

            ' objInfo must not be Nothing, and a mismatch in the size list returns before the
            ' function-count setting is compared.
            If (Me.SizeCounterSettingList.Equals(objInfo.SizeCounterSettingList) = False) Then
                Return False
            End If

            If (Me.FunctionCountSetting.Equals(objInfo.FunctionCountSetting) = False) Then
                Return False
            End If

            Return True
        End Function
#End Region

    End Class
End Namespace
