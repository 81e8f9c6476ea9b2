' Holds the image adjustment permanent settings: one nested density-shift object and three level
' values stored as text. Copy and Equals handle the same four members in the same order, and both
' pass DensityShift to its own Copy or Equals.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>PermanentDensityシフトデータ</summary>
    ''' <remarks>インスタンスを生成する</remarks>
    Public Class CPermanentImageAdjust

        ''' <summary>濃度シフト</summary>
        ''' <value>濃度シフトを設定します。</value>
        ''' <returns>濃度シフトを返します。</returns>
        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property
        ''' <summary>
        ''' Created at construction so Copy and Equals can dereference it. Assigning Nothing through
        ''' the setter makes both of them throw.
        ''' </summary>
        Private myDensityShift As New CDensityShift

        ''' <summary>レベル設定方式</summary>
        ''' <value>レベル設定方式を設定します。</value>
        ''' <returns>レベル設定方式を返します。</returns>
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property
        ''' <summary>
        ''' The three level strings start empty rather than Nothing, so Equals can call .Equals on
        ''' them for a fresh instance.
        ''' </summary>
        Private myLevelType As String = ""

        ''' <summary>autoExposureのレベル設定(値0から9を格納） </summary>
        ''' <value>autoExposureのレベル設定(値0から9を格納）を設定します。</value>
        ''' <returns>autoExposureのレベル設定(値0から9を格納）を返します。</returns>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the text unchanged, so keeping it within 0 to 9 depends on what
        ''' callers assign. Equals compares the text exactly, so "5" and " 5" differ.
        ''' </summary>
        Private myAeLevel As String = ""

        ''' <summary>SPファクス送信時、ACSのレベル（値0から9を格納）</summary>
        ''' <value>SPファクス送信時、ACSのレベル（値0から9を格納）を設定します。</value>
        ''' <returns>SPファクス送信時、ACSのレベル（値0から9を格納）を返します。</returns>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set

        End Property
        Private myAcsLevel As String = ""

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Sub New()
        End Sub
#End Region

#Region "機能"
        ''' <summary>コピー</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>他のインスタンスと同じ値を持つ、新しいインスタンスを生成します</remarks>
        Public Function Copy() As CPermanentImageAdjust
            ' Level strings are assigned directly, while DensityShift is duplicated through its
            ' own Copy.
            Dim instance As New CPermanentImageAdjust
            With instance
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return instance
        End Function

        ''' <summary>等値比較</summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>等値判定結果</returns>
        ''' <remarks>全てのプロパティが等値である場合にTrueを返します。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo must not be Nothing. The checks return False at the first difference,
            ' starting with DensityShift.
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then
                    Return False
                End If

                If Not Me.LevelType.Equals(.LevelType) Then
                    Return False
                End If

                If Not Me.AeLevel.Equals(.AeLevel) Then
                    Return False
                End If

                If Not Me.AcsLevel.Equals(.AcsLevel) Then
                    Return False
                End If
            End With
            Return True
        End Function


#End Region

    End Class
End Namespace
