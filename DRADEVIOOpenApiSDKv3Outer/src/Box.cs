using System;
using System.Xml;
using DRADEVIO.OpenApiSDKv3.Outer.Struct;

namespace DRADEVIO.OpenApiSDKv3.Outer
{
	/// <summary>
	/// The boxes: the box lists (GetUserBoxList with a UserBoxListCondition, GetBulletinBoardBoxList),
	/// CreateUserBox, ChangeBoxName and ChangeUserBoxOwner.
	/// </summary>
	public partial class OpenApiSDKv3
	{
		/// <summary>
		/// Reads the boxes of ipData's search key, kind and range; opData.UserBoxList (and
		/// UserBoxParaInf) hold them, an empty list when there are none.
		/// </summary>
		public int Get_UserBox_List(cGetUserBoxListIPData ipData, ref cGetUserBoxListOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetUserBoxList");
			XmlElement condition = (XmlElement)request.AppendChild(request.OwnerDocument.CreateElement("UserBoxListCondition"));
			AppendStruct(condition, "ObtainCondition", ipData.Range);
			AppendStruct(condition, "SearchKey", ipData.SearchKey);
			AppendStruct(condition, "WellUse", ipData.WellUse);
			opData.UserBoxList = ReadList<cUserBoxInfList>(Send(request, ref err), "UserBoxList");
			opData.UserBoxParaInf = opData.UserBoxList;
			return (err == (int)sdkErrorStatus.SDK_ERR_OK) ? 1 : 0;
		}

		/// <summary>
		/// Reads the bulletin board boxes of ipData's kind and range; opData.BulletinBoardBoxList
		/// (and BulletinBoardBoxParaInf) hold them, an empty list when there are none.
		/// </summary>
		public int Get_BulletinBoardBox_List(cGetBulletinBoardBoxListIPData ipData, ref cGetBulletinBoardBoxListOPData opData, ref int err)
		{
			XmlElement request = NewRequest("AppReqGetBulletinBoardBoxList");
			XmlElement condition = (XmlElement)request.AppendChild(request.OwnerDocument.CreateElement("BulletinBoardBoxListCondition"));
			AppendStruct(condition, "ObtainCondition", ipData.Range);
			AppendStruct(condition, "BoxAttribute", ipData.BoxAttribute);
			opData.BulletinBoardBoxList = ReadList<cBulletinBoardBoxInfList>(Send(request, ref err), "BulletinBoardBoxList");
			opData.BulletinBoardBoxParaInf = opData.BulletinBoardBoxList;
			return (err == (int)sdkErrorStatus.SDK_ERR_OK) ? 1 : 0;
		}

		/// <summary>
		/// Makes the box ipData.UserBoxInf for the owner ipData.OwnerInf (a new number with
		/// CreateCondition.Auto); opData.BoxID is its number.
		/// </summary>
		public int Create_UserBox(cCreateUserBoxIPData ipData, ref cCreateUserBoxOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqCreateUserBox");
			AppendStruct(request, "CreateCondition", ipData.CreateCondition);
			AppendStruct(request, "OwnerInf", ipData.OwnerInf);
			AppendStruct(request, "UserBoxInf", ipData.UserBoxInf);
			XmlElement res = Send(request, ref err);
			if (res == null)
			{
				return 0;
			}
			opData = (cCreateUserBoxOPData)ReadStruct(res, typeof(cCreateUserBoxOPData));
			return 1;
		}

		/// <summary>Renames the box ipData.BoxID to ipData.NewBoxName.</summary>
		public int Change_BoxName(cChangeBoxNameIPData ipData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqChangeBoxName");
			AppendStruct(request, "BoxID", ipData.BoxID);
			AppendStruct(request, "NewBoxName", ipData.NewBoxName);
			return (Send(request, ref err) == null) ? 0 : 1;
		}

		/// <summary>Gives the box ipData.NewBoxOwnerInf.AccessInf.BoxID to the owner ipData.NewBoxOwnerInf.OwnerInf.</summary>
		public int Change_Box_Owner(cChangeBoxOwnerIPData ipData, ref cChangeBoxOwnerOPData opData, ref int err)
		{
			XmlElement request = NewLockedRequest("AppReqChangeUserBoxOwner");
			AppendStruct(request, "BoxType", ipData.BoxType);
			AppendStruct(request, "NewBoxOwnerInf", ipData.NewBoxOwnerInf);
			return (Send(request, ref err) == null) ? 0 : 1;
		}
	}
}
