using NewMem;
using WebApi.v3.Model;

namespace VelnoMex.AI.Toolkit
{
    /// <summary>
    /// The UserCert header the v3 service expects, made from the local sign-in; "" when nobody is signed in.
    /// </summary>
    public static class UserCertHelper
    {
        public static string GetLocalUserCert()
        {
            string userName = LoginHelper.GetLocalUserName();
            string enpwd = LoginHelper.GetLocalEnpwd();
            if (string.IsNullOrEmpty(userName) || string.IsNullOrEmpty(enpwd))
                return "";
            return UserCert.MakeUserCertString(userName, enpwd);
        }
    }
}
