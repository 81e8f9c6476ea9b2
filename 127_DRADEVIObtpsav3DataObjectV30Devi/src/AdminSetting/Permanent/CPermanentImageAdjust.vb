' Holds the permanent image-adjustment settings: one CDensityShift sub-object plus three level
' values kept as strings. Copy calls the sub-object's Copy and assigns the strings directly.
' Equals checks DensityShift first, then LevelType, AeLevel and AcsLevel, and returns False at the
' first difference.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Permanentの画像調整情報を格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CPermanentImageAdjust

        ''' <summary>
        ''' This is the only member with its own Copy and Equals; the three strings below are copied
        ''' and compared as plain text.
        ''' </summary>
        Private myDensityShift As New Parameter.CDensityShift()

        Private myLevelType As String = ""

        Private myAeLevel As String = ""

        Private myAcsLevel As String = ""

        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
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
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust()
            With objInfo
                .DensityShift = Me.DensityShift.Copy()
                ' The string values are assigned as they are; .NET strings cannot be changed in
                ' place, so later edits to Me do not reach the copy.
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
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
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo must not be Nothing, since the first access through the With block
            ' dereferences it and throws NullReferenceException.
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then
                    Return False
                End If

                ' String.Equals compares ordinally and case-sensitively; if a level on Me has been
                ' set to Nothing this call throws NullReferenceException, while Nothing on
                ' objInfo's side just yields False.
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

    End Class

End Namespace
