' Holds two string settings, AutoPaperSelect and ImagePosition. Both start empty, Copy carries
' them into a new instance, and Equals compares them ordinally in that order. No value is parsed
' or limited here.
Option Explicit On 

Namespace AdminSetting.Permanent.Parameter
    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CTiffSetting                                                             *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTiffSetting

#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' AutoPaperSelect
        ''' </summary>
        Private myAutoPaperSelect As String
        ''' <summary>
        ''' ImagePosition
        ''' </summary>
        Private myImagePosition As String
#End Region

#Region "プロパティ"
        ''' <summary>AutoPaperSelect</summary>
        Public Property AutoPaperSelect() As String
            Get
                Return myAutoPaperSelect
            End Get
            Set(ByVal Value As String)
                myAutoPaperSelect = Value
            End Set
        End Property
        ''' <summary>ImagePosition</summary>
        Public Property ImagePosition() As String
            Get
                Return myImagePosition
            End Get
            Set(ByVal Value As String)
                myImagePosition = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty text rather than Nothing lets Equals call String.Equals on a new instance.
            myAutoPaperSelect = ""
            myImagePosition = ""
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>TIFF設定クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTiffSetting
            ' The copy is a separate object with the same two strings.
            Dim objInfo As New CTiffSetting

            With objInfo
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            ' objInfo must not be Nothing. The method returns False at the first field that
            ' differs.
            With objInfo
                If Me.AutoPaperSelect.Equals(.AutoPaperSelect) = False Then
                    Return False
                End If

                ' The comparison is ordinal, so values that differ only in letter case are
                ' unequal.
                If Me.ImagePosition.Equals(.ImagePosition) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
