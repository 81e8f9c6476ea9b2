' Groups the enumerations shared by the device data objects: model type, market area, unit,
' FoolsCap type, edit state, send group, send mode and authentication server type. The class has
' no members of its own and serves only as a container for these nested enums.
Namespace Common
    	''' <summary>
    	''' 列挙定数定義
    	''' </summary>
    	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Common")> _
    	Public Class CEnumDefine

    		''' <summary>
    		''' 対象機種
    		''' </summary>
    		Public Enum TargetModelType
    			''' <summary>
    			''' No values are assigned, so members count up from 0 in declaration order, and a
    			''' field of this type defaults to Monochrome.
    			''' </summary>
    			Monochrome
    			Color
    		End Enum

    		''' <summary>
    		''' 仕向け
    		''' </summary>
    		Public Enum MarketAreaType
    			Japan
    			NorthAmerica
    			Europe
    		End Enum

    		''' <summary>
    		''' 単位
    		''' </summary>
    		Public Enum UnitType
    			Metric
    			Inch
    			InchFraction
    		End Enum

    		''' <summary>
    		''' FoolsCapタイプ
    		''' </summary>
    		Public Enum FoolsCapType
    			Fls1
    			Fls2
    			Fls3
    			Fls4
    			Fls5
    			Fls6
    		End Enum

    		''' <summary>
    		''' 編集フラグ
    		''' </summary>
    		Public Enum EEditFlag
    			''' <summary>
    			''' Values follow declaration order, so None is 7, and inserting a member earlier in
    			''' the list would shift every later value.
    			''' </summary>
    			Modified
    			Appended
    			Deleted
    			Registered
    			NotRegistered
    			OnError
    			OnErrorDuplicate
    			None
    			NoEdit
    			Append
    			Modify
    			Update
    			Delete
    			Edited
    			Write
    			CheckAppend
    			CheckDelete
    			CheckUpdate
    			CollectedForDiff
    			CERT_AUTOADD
    			CERT_AUTODELETE
    			' The states bulk maintenance (004) gives its users, tracks and address entries and their card data
    			Add
    			APPEND_ERROR
    			Change
    			CopyAppend
    			Create
    			DplicateInvalidAppend
    			Edit
    			EditAfterImport
    			Exist
    			Insert
    			InvalidAppend
    			MODIFY_ERROR
    			Multiple
    			NO_EDIT
    			NewOrForceUpdate
    			New_Regist
    			NoChange
    			NoData
    			No_Entry
    			Normal
    			NotUse
    			OriginalDevice
    			PartlyUpdate
    			Replace
    			Unchanged
    			Wizard_Deleted
    			Wizard_Initialized
    			Wizard_Updated
    			e_Editing
    		End Enum

    		''' <summary>
    		''' 送信グループ
    		''' </summary>
    		Public Enum SendGroupType
    			Scan
    			Fax
    			DoNotCare
    		End Enum

    		''' <summary>
    		''' 送信モード
    		''' </summary>
    		Public Enum SendModeType
    			''' <summary>
    			''' Email is 0, so an unset SendModeType field reads as Email, not None, which is 9.
    			''' </summary>
    			Email
    			Ftp
    			Smb
    			Fax
    			Box
    			Ifax
    			Abbr
    			GroupAbbr
    			UniversalSend
    			None
    			NotRegistered
    			BoxBody
    			BoxFiery
    			SipFax
    			IPAddressFax
    			DtcpIP
    			PrivateScan
    		End Enum

    		''' <summary>
    		''' 認証サーバータイプ
    		''' </summary>
    		Public Enum AuthServerType
    			''' <summary>
    			''' XmlSerializer writes these members by name, so renaming one changes the
    			''' serialized text.
    			''' </summary>
    			ActiveDirectory
    			Ntlm
    			Ntlmv2
    			Nds
    			Ldap
    		End Enum

    	End Class
End Namespace
