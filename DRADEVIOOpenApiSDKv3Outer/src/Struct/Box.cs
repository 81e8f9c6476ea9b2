using System;
using System.Xml.Serialization;

namespace DRADEVIO.OpenApiSDKv3.Outer.Struct
{
	// The boxes. An enum's first member of a wire name is the data object's value (160's converters
	// copy an enum by its name); the callers' other names of it follow with the same wire name.

	/// <summary>the category of a box (a search's COM_BOX_CATEGORY_NONE: any)</summary>
	public enum eComBoxCategory
	{
		[XmlEnum("UserBox")]
		UserBox,
		[XmlEnum("All")]
		COM_BOX_CATEGORY_NONE,
		[XmlEnum("UserBox")]
		NORMAL,
		[XmlEnum("UserBox")]
		COM_BOX_CATEGORY_P_BOX,
		[XmlEnum("All")]
		enComAll
	}

	/// <summary>whether a box is a user's (Private) or shared (Public)</summary>
	public enum eComBoxAttribute
	{
		[XmlEnum("Private")]
		Private,
		[XmlEnum("Public")]
		Public,
		[XmlEnum("Private")]
		Personal,
		[XmlEnum("All")]
		COM_BOX_ATTRIBUTE_DEFAULT,
		[XmlEnum("All")]
		USERBOX,
		[XmlEnum("Public")]
		NORMAL,
		[XmlEnum("Private")]
		COM_BOX_ATTRIBUTE_CREATE,
		[XmlEnum("Private")]
		enUser,
		[XmlEnum("All")]
		enAll
	}

	/// <summary>the type of a box</summary>
	public enum eComBoxType
	{
		[XmlEnum("User")]
		User,
		[XmlEnum("Relay")]
		Relay,
		[XmlEnum("BulletinBoard")]
		BulletinBoard,
		[XmlEnum("User")]
		Normal,
		[XmlEnum("User")]
		eComBoxType_User,
		[XmlEnum("User")]
		USER_BOX,
		[XmlEnum("User")]
		UserBox,
		[XmlEnum("User")]
		eCOM_USER_BOX,
		[XmlEnum("User")]
		STANDARD,
		[XmlEnum("User")]
		Public,
		[XmlEnum("BulletinBoard")]
		BULLETIN_BOARD,
		[XmlEnum("User")]
		BoxTypeUser,
		[XmlEnum("User")]
		COM_BOX_TYPE_USER,
		[XmlEnum("User")]
		PUBLIC_BOX,
		[XmlEnum("BulletinBoard")]
		COM_BOX_TYPE_BULLETIN_BOARD,
		[XmlEnum("All")]
		COM_BOX_TYPE_NONE,
		[XmlEnum("All")]
		enComAll,
		[XmlEnum("Extension")]
		enExtensionBox
	}

	/// <summary>the search key (index) of a box (a search's COM_SEARCH_NONE: any)</summary>
	public enum eComSearchKey
	{
		[XmlEnum("Etc")]
		Etc,
		[XmlEnum("All")]
		COM_SEARCH_NONE,
		[XmlEnum("All")]
		DO_NOT_USE,
		[XmlEnum("All")]
		Index,
		[XmlEnum("All")]
		BOXNO,
		[XmlEnum("All")]
		enNone,
		[XmlEnum("Etc")]
		BoxName,
		[XmlEnum("Etc")]
		COM_SKEY_PUSERNAME
	}

	/// <summary>the kind of a box</summary>
	public struct cComBoxAttribute
	{
		public eComBoxCategory Category;
		public eComBoxType Type;
		public eComBoxAttribute Attribute;
	}

	/// <summary>the name and kind of a box</summary>
	public struct cCommonBoxInf
	{
		public string BoxName;
		public cComBoxAttribute BoxAttribute;
	}

	/// <summary>who made a box and when</summary>
	public struct cCreateInf
	{
		public string UserName;
		public string CreatorName;
		public cTime Time;
	}

	/// <summary>a box</summary>
	public struct cUserBoxInf
	{
		public long BoxID;
		public cCommonBoxInf ComInf;
		public string Password;
		public eComSearchKey SearchKey;
		public string WellUse;
		public string CommunicationPassword;
		public string LifeTime;
		public cCreateInf CreateInf;
		public string ValidPassword;
		public string NumberOfFile;
		public string ServerName;
		public string TrackID;
	}

	/// <summary>list of cUserBoxInf</summary>
	public struct cUserBoxInfList
	{
		public short ArraySize;
		public cUserBoxInf[] UserBoxInf;
	}

	/// <summary>which boxes a box list holds</summary>
	public struct cBoxSearchKey
	{
		public eComSearchKey SearchKey;
		public cComBoxAttribute BoxAttribute;
	}

	/// <summary>Get_UserBox_List input</summary>
	public struct cGetUserBoxListIPData
	{
		public cObtainRange Range;
		public cBoxSearchKey SearchKey;
		public bool WellUse;
	}

	/// <summary>Get_UserBox_List output: the boxes read (UserBoxList, and the same in UserBoxParaInf)</summary>
	public struct cGetUserBoxListOPData
	{
		public cUserBoxInfList UserBoxList;
		public cUserBoxInfList UserBoxParaInf;
	}

	/// <summary>a bulletin board box</summary>
	public struct cBulletinBoardBoxInf
	{
		public long BoxID;
		public cCommonBoxInf ComInf;
	}

	/// <summary>list of cBulletinBoardBoxInf</summary>
	public struct cBulletinBoardBoxInfList
	{
		public short ArraySize;
		public cBulletinBoardBoxInf[] BulletinBoardBoxInf;
	}

	/// <summary>Get_BulletinBoardBox_List input</summary>
	public struct cGetBulletinBoardBoxListIPData
	{
		public cObtainRange Range;
		public cComBoxAttribute BoxAttribute;
	}

	/// <summary>Get_BulletinBoardBox_List output: the boxes read (BulletinBoardBoxList, and the same in BulletinBoardBoxParaInf)</summary>
	public struct cGetBulletinBoardBoxListOPData
	{
		public cBulletinBoardBoxInfList BulletinBoardBoxList;
		public cBulletinBoardBoxInfList BulletinBoardBoxParaInf;
	}

	/// <summary>the owner of a box</summary>
	public struct cBoxOwnerInf
	{
		public eComUserType UserType;
		public string UserName;
		public string Password;
		public long TrackID;
		public int ServerIndex;
	}

	/// <summary>Create_UserBox input: with CreateCondition.Auto the device numbers the box</summary>
	public struct cCreateUserBoxIPData
	{
		public cCreateCondition CreateCondition;
		public cBoxOwnerInf OwnerInf;
		public cUserBoxInf UserBoxInf;
	}

	/// <summary>Create_UserBox output: the number of the box made</summary>
	public struct cCreateUserBoxOPData
	{
		public long BoxID;
	}

	/// <summary>Change_BoxName input</summary>
	public struct cChangeBoxNameIPData
	{
		public long BoxID;
		public string NewBoxName;
	}

	/// <summary>the box a change means</summary>
	public struct cBoxAccessInf
	{
		public long BoxID;
	}

	/// <summary>a box and its new owner</summary>
	public struct cNewBoxOwnerInf
	{
		public cBoxAccessInf AccessInf;
		public cBoxOwnerInf OwnerInf;
	}

	/// <summary>Change_Box_Owner input</summary>
	public struct cChangeBoxOwnerIPData
	{
		public eComBoxType BoxType;
		public cNewBoxOwnerInf NewBoxOwnerInf;
	}

	/// <summary>Change_Box_Owner output</summary>
	public struct cChangeBoxOwnerOPData
	{
	}
}
