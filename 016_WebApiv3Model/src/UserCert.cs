/*
 * Packs a user name and an EnPwd value into a single comma-joined string, URL-encoded as UTF-8,
 * and parses such a string back into a UserCert.
 */
using System;

namespace WebApi.v3.Model
{
    //// <summary>
    //// 通讯证书
    //// </summary>
    public class UserCert
    {
        public string UserName { get; set; }
        public string EnPwd { get; set; }


        //// <summary>
        //// 从字符串获取
        //// </summary>
        public static UserCert FromString(string ucString)
        {
            // Any rejected input returns an object whose UserName is empty and whose EnPwd is left
            // null.
            UserCert userCert = new UserCert();
            if (string.IsNullOrEmpty(ucString))
            {
                userCert.UserName = "";
                return userCert;
            }
            // The string is decoded before splitting, so "bob%2Cx9" becomes "bob,x9", which gives
            // UserName bob and EnPwd x9.
            ucString = System.Web.HttpUtility.UrlDecode(ucString, System.Text.Encoding.UTF8);
            string[] a = ucString.Split(new char[] { ',' });
            // Exactly two parts are required, so a comma inside either value produces three parts
            // and the whole certificate is rejected.
            if (a.Length != 2)
            {
                userCert.UserName = "";
                return userCert;
            }
            userCert.UserName = a[0];
            userCert.EnPwd = a[1];
            return userCert;

        }
        //// <summary>
        //// 得到格式化的证书
        //// </summary>
        public static string MakeUserCertString(string userName, string enPwd)
        {
            // The name and EnPwd are joined before encoding, so the comma is escaped along with
            // everything else and FromString must decode first.
            var userCertString = System.Web.HttpUtility.UrlEncode(userName + "," + enPwd, System.Text.Encoding.UTF8);
            return userCertString;
        }


    }
}
