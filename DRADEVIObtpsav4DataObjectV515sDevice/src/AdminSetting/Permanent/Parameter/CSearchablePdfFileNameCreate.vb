Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "SearchablePdfFileNameCreate", and stored XML depends on that
''' name.
''' </summary>
<XmlType(TypeName:="SearchablePdfFileNameCreate")> _
Public Class CSearchablePdfFileNameCreate
    '共通
    Public Const Common_Off As String = "Off"
    Public Const Common_On As String = "On"

#Region "Member Variable"
    Private myEnable As String = Common_Off
    ''' <summary>
    ''' MaxLength is kept as text and starts as "8".
    ''' </summary>
    Private myMaxLength As String = "8"
    Private myFileNameConfirm As String = Common_Off

#End Region

#Region "Property Set/Get"
    ''' <summary>ファイル名生成 機能"On/Off"</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>文字数設定 文字数最大値"8"</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property MaxLength() As String
        Get
            Return myMaxLength
        End Get
        Set(value As String)
            myMaxLength = value
        End Set
    End Property
    ''' <summary>ジョブ実行前に確認する"On/Off"</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property FileNameConfirm() As String
        Get
            Return myFileNameConfirm
        End Get
        Set(value As String)
            myFileNameConfirm = value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CSearchablePdfFileNameCreate
        Dim rtn As New CSearchablePdfFileNameCreate()

        With rtn
            .Enable = Enable
            .MaxLength = MaxLength
            .FileNameConfirm = FileNameConfirm
        End With

        Return rtn
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSearchablePdfFileNameCreate) As Boolean
        With objInfo
            If Not Enable.Equals(.Enable) Then
                Return False
            Else
                ' MaxLength and FileNameConfirm are compared only when Enable is exactly "On". For
                ' example, two instances with Enable "Off" and MaxLength "8" and "12" compare
                ' equal. An Enable of "on" also skips them.
                If Enable.Equals(Common_On) Then '機能が有効"On"の時のみ比較

                    If Not MaxLength.Equals(.MaxLength) Then Return False
                    If Not FileNameConfirm.Equals(.FileNameConfirm) Then Return False

                End If
            End If


        End With

        Return True
    End Function
#End Region

#Region "XmlIgnore Method"
    ''' <summary>ファイル名生成</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Excluded from XML. Reading writes Off back through Enable when the value is Nothing
            ' or empty, so a read changes later comparisons and the stored XML.
            If String.IsNullOrEmpty(Enable) Then
                Enable = Common_Off
            End If
            ' Only the exact text "On" reads True.
            Return If(Enable = Common_On, True, False)
        End Get
        Set(value As Boolean)
            Enable = If(value = True, Common_On, Common_Off)
        End Set
    End Property
    ''' <summary>ジョブ実行前に確認する</summary>
    <XmlIgnore()> _
    Public Property IsFileNameConfirm() As Boolean
        Get
            ' Reading writes Off back when the value is Nothing or empty, just as IsEnable does.
            If String.IsNullOrEmpty(FileNameConfirm) Then
                FileNameConfirm = Common_Off
            End If
            Return If(FileNameConfirm = Common_On, True, False)
        End Get
        Set(value As Boolean)
            FileNameConfirm = If(value = True, Common_On, Common_Off)
        End Set
    End Property
#End Region

End Class
End Namespace
