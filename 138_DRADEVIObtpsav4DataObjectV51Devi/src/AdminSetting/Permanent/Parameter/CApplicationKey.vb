' Stores three application-key slots, Key1 to Key3, as free-form strings, alongside public string
' constants for application key names; the properties accept any string and do not check it
' against those constants. Copy transfers the three strings to a new instance, and Equals compares
' them slot by slot, stopping at the first difference. The XmlType attribute gives the class the
' XML type name ApplicationKey when it is handled by XmlSerializer.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	<XmlType(TypeName:="ApplicationKey")> _
	Public Class CApplicationKey

#Region "定数"
		''' <summary>
		''' These are plain string values. Because the class compares with String.Equals, which is
		''' case-sensitive, a slot holding "copy" would not equal a slot holding
		''' ApplicationKey_Copy.
		''' </summary>
		Public Const ApplicationKey_Copy As String = "Copy"
		Public Const ApplicationKey_FaxScan As String = "FaxScan"
		Public Const ApplicationKey_Box As String = "Box"
		Public Const ApplicationKey_ImageDealer As String = "ImageDealer"
		Public Const ApplicationKey_Menu As String = "Menu"
		Public Const ApplicationKey_Browser As String = "Browser"
		Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"
		Public Const ApplicationKey_TenKey As String = "TenKey"
		Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"
		Public Const ApplicationKey_Help As String = "Help"
		Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"
		Public Const ApplicationKey_Menu2 As String = "Menu2"
		Public Const ApplicationKey_AccessKey As String = "AccessKey"

#End Region

#Region "プロパティ変数"

		''' <summary>
		''' Empty-string defaults keep Equals from dereferencing Nothing on a new instance; an empty
		''' slot equals only another empty slot.
		''' </summary>
		Private myKey1 As String = ""
		Private myKey2 As String = ""
		Private myKey3 As String = ""

#End Region

#Region "プロパティ"

		Public Property Key1() As String
			Get
				Return Me.myKey1
			End Get
			Set(ByVal Value As String)
				Me.myKey1 = Value
			End Set
		End Property


		Public Property Key2() As String
			Get
				Return Me.myKey2
			End Get
			Set(ByVal Value As String)
				Me.myKey2 = Value
			End Set
		End Property


		Public Property Key3() As String
			Get
				Return Me.myKey3
			End Get
			Set(ByVal Value As String)
				Me.myKey3 = Value
			End Set
		End Property

#End Region

#Region "public Function"

        ''' <summary>
        '''   インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns> インスタンスの複製 </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CApplicationKey

            ' All three members are immutable strings, so assigning them across gives a copy that
            ' later changes to the original cannot affect.
            Dim objNew As New CApplicationKey
            With objNew
                .Key1 = Me.Key1
                .Key2 = Me.Key2
                .Key3 = Me.Key3
            End With

			Return objNew

		End Function

        ''' <summary>
        '''   同じ値を保持しているか評価します。 
        ''' </summary>
        ''' <param name="objInfo"> 評価対象のインスタンス </param>
        ''' <returns>
        '''   true : 同じ値を保持している 
        '''   false: 保持している値が異なる
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean

            ' Each slot is compared only with the same slot in objInfo, so order matters: Key1
            ' "Copy" with Key2 "Box" differs from Key1 "Box" with Key2 "Copy". objInfo must not be
            ' Nothing.
            With objInfo
                If Me.Key1.Equals(.Key1) = False Then
                    Return False
                End If
                If Me.Key2.Equals(.Key2) = False Then
                    Return False
                End If
                If Me.Key3.Equals(.Key3) = False Then
                    Return False
                End If
            End With

			Return True

		End Function

#End Region

	End Class

End Namespace
