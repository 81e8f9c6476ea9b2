'******************************************************************************
'*   DataObject for Bonjour
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Bonjour オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Bonjour")> _
	Public Class CBonjour


#Region " Feild "
        '-------------
        ' Member Feild
        Private myEnable As String = "False"
        ''' <summary>
        ''' BonjourName starts empty rather than Nothing, because Copy and Equals read it without a
        ''' null check.
        ''' </summary>
        Private myBonjourName As String = ""
#End Region

#Region " Property "
        '-----------
        ' Property
        ''' <summary>
		''' 使用設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property


        ''' <summary>
        ''' Bonjour名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property
#End Region

#Region " Method "
        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
		Public Sub New()
		End Sub

        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Function Copy() As CBonjour
			Dim obj As New CBonjour
			With obj
				.Enable = Me.Enable
				.BonjourName = Me.BonjourName
			End With
			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean

			' objInfo and every string field on both objects must be non-null, or this throws
			' NullReferenceException. String.Equals compares ordinally and is case-sensitive.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return (False)
				ElseIf Not Me.BonjourName.Equals(.BonjourName) Then
					Return (False)
				End If
			End With

			Return (True)
		End Function

        '-------------------
        ' Private Method

#End Region

#Region " For V1 Compatible "
        ''' <summary>
		''' 使用設定 (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Enable holds text such as "True" or "False". An empty or non-Boolean string
				' makes this conversion throw InvalidCastException instead of returning False.
				Return (CType(myEnable, Boolean))
			End Get
			Set(ByVal Value As Boolean)
				' Converting True stores "True", the same form as the "False" default, so the
				' value round-trips through the getter.
				myEnable = CType(Value, String)
			End Set
        End Property
#End Region

    End Class

End Namespace
