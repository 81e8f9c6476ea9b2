' Groups the paper-size counter collection and the per-function count setting so the two travel
' together through Copy and Equals. Both members start as new instances. Copy replaces each with
' the result of its own Copy. Equals returns True only when both nested Equals calls do, checking
' the size counters first.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' カウンター関連を格納するクラス
''' </summary>
''' <remarks></remarks>
Public Class CCounter

    ''' <summary>
    ''' 用紙サイズカウンター設定のリスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
        Get
            Return mySizeCounterSettingState
        End Get
        Set(ByVal value As Parameter.CSizeCounterSettingCollection)
            mySizeCounterSettingState = value
        End Set
    End Property
    ''' <summary>
    ''' The field is initialized inline, so a new CCounter holds a collection here until the setter
    ''' receives Nothing.
    ''' </summary>
    Private mySizeCounterSettingState As Parameter.CSizeCounterSettingCollection =
            New Parameter.CSizeCounterSettingCollection

    ''' <summary>
    ''' 機能別カウント
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FunctionCountSetting() As Parameter.CFunctionCountSetting
        Get
            Return myFunctionCountSettingState
        End Get
        Set(ByVal value As Parameter.CFunctionCountSetting)
            myFunctionCountSettingState = value
        End Set
    End Property
    Private myFunctionCountSettingState As New Parameter.CFunctionCountSetting

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 項目をコピーする
    ''' </summary>
    ''' <returns>コピーしたObject</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCounter
        Dim newObj As New CCounter

        With newObj
            ' The nested Copy results replace the fresh instances created by the field
            ' initializers.
            .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            .FunctionCountSetting = Me.FunctionCountSetting.Copy
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' Objectの情報を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するObject</param>
    ''' <returns>同じ場合True、異なる場合False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CCounter) As Boolean

        ' objInfo must not be Nothing. A difference in SizeCounterSettingList returns False
        ' without consulting FunctionCountSetting.
        With objInfo

            If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then
                Return False
            End If

            If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then
                Return False
            End If

        End With

        Return True
    End Function
End Class

End Namespace
