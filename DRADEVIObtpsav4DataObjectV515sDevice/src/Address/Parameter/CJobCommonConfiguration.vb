' Groups the job information, color and image adjustment settings of an address into one object
' that serializes under the XML type name JobCommonConfiguration. Each operation passes straight
' through to the three parts in the same order: the constructor creates them, Copy copies each,
' Equals compares each and stops at the first mismatch, and SetDefault resets each in place. The
' parts are exposed through settable properties, so all three must be non-Nothing before Copy,
' Equals or SetDefault is called.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' Unlike the other parameter classes here, only a type name is given and no XML namespace.
    ''' </summary>
    <XmlType("JobCommonConfiguration")> _
    Public Class CJobCommonConfiguration

        Private myJobInfo As CJobInfo
        Private myColorInfo As CColorInfo
        Private myImageAdjust As CImageAdjust

        ''' <summary>
        ''' [ Optional ] Job情報設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobInfo() As CJobInfo
            Get
                Return Me.myJobInfo
            End Get
            Set(ByVal Value As CJobInfo)
                Me.myJobInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] カラー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorInfo() As CColorInfo
            Get
                Return Me.myColorInfo
            End Get
            Set(ByVal Value As CColorInfo)
                Me.myColorInfo = Value
            End Set
        End Property

        Public Property ImageAdjust() As CImageAdjust
            Get
                Return Me.myImageAdjust
            End Get
            Set(ByVal value As CImageAdjust)
                Me.myImageAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myJobInfo = New CJobInfo()
            myColorInfo = New CColorInfo()
            myImageAdjust = New CImageAdjust()
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobCommonConfiguration
            ' The new object's constructor creates three default parts, which the assignments
            ' below then replace with copies of this instance's parts.
            Dim objJobCommonConfiguration As New CJobCommonConfiguration()

            With objJobCommonConfiguration
                .JobInfo = Me.JobInfo.Copy()
                .ColorInfo = Me.ColorInfo.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy()
            End With

            Return objJobCommonConfiguration
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobCommonConfiguration) As Boolean
            With objInfo
                If Not Me.JobInfo.Equals(.JobInfo) Then Return False
                If Not Me.ColorInfo.Equals(.ColorInfo) Then Return False
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()

            ' Resets the existing parts rather than creating new ones, so references previously
            ' taken from JobInfo, ColorInfo or ImageAdjust point at the reset objects.
            myJobInfo.SetDefault()
            myColorInfo.SetDefault()
            myImageAdjust.SetDefault()
        End Sub
    End Class

End Namespace
