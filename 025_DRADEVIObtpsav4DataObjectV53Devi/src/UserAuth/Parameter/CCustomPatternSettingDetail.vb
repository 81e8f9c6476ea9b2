' Represents one custom pattern with an Enable text ("On"/"Off"), a name, a function text and a
' CPatternList. The constructor gives every member a non-Nothing value so that Copy and Equals can
' call into them. The XmlIgnore IsEnable property maps Enable to a Boolean and back.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Custom pattern(キー操作+ジョブボタン)用のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCustomPatternSettingDetail

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Private myEnable As String

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property
        Private myName As String

        ''' <summary>
        ''' PatternList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PatternList() As CPatternList
            Get
                Return myPatternList
            End Get
            Set(ByVal value As CPatternList)
                Me.myPatternList = value
            End Set
        End Property
        Private myPatternList As CPatternList

        ''' <summary>
        ''' Function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionType() As String
            Get
                Return myFunction
            End Get
            Set(ByVal value As String)
                Me.myFunction = value
            End Set
        End Property
        ''' <summary>
        ''' Kept in a field named myFunction, but XmlSerializer uses the property name, so the XML
        ''' element is FunctionType.
        ''' </summary>
        Private myFunction As String

        ''' <summary>
        ''' IsEnable reads True only for COMMON_ON, and its setter writes only these two texts.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' New details start disabled, with empty Name and FunctionType and a fresh CPatternList.
        ''' </summary>
        Public Sub New()
            myEnable = COMMON_OFF
            myName = String.Empty
            myFunction = ""
            myPatternList = New CPatternList
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPatternSettingDetail
            Dim objInfo As New CCustomPatternSettingDetail
            With objInfo
                .Enable = Me.Enable
                .Name = Me.Name
                .FunctionType = Me.FunctionType
                ' Strings are assigned as they are, while PatternList goes through
                ' CPatternList.Copy rather than sharing the reference.
                .PatternList = Me.PatternList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCustomPatternSettingDetail) As Boolean
            With objInfo
                ' The texts compare ordinally and case-sensitively. So an Enable of "off" differs
                ' from "Off" here, although IsEnable reads both as False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.FunctionType.Equals(.FunctionType) Then
                    Return False
                End If
                ' Equality of the pattern list is decided by CPatternList's Equals. If this side's
                ' PatternList is Nothing, NullReferenceException is thrown.
                If Not Me.PatternList.Equals(.PatternList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Enableかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB = treats Nothing like "", so an unset Enable reads False rather than
                ' throwing. Only text equal to COMMON_ON gives True.
                If myEnable = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical "On" or "Off", whatever the earlier text was.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
