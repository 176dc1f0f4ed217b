/*
 * Constants shared by the response helpers, in four parallel sets: success, failure, bad parameter
 * and login failure. Each set has a numeric status code, a string code starting with QUE_, and a
 * message text.
 */
namespace WebApi.v3.Model
{
    public static class ApiCodes
    {
        public const int Succeed = 200;
        public const int Failed = 400;
        public const int ErrorParam = 40020;
        public const int LoginFailed = 5000;

        public const string QueSucceed = "QUE_Succeed";

        public const string QueFailed = "QUE_Failed";

        public const string QueErrorParam = "QUE_ErrorParam";

        public const string QueLoginFailed = "QUE_LoginFailed";

        public const string MsgSucceed = "请求成功";

        public const string MsgFailed = "请求失败";
        public const string MsgErrorParam = "无效参数";
        public const string MsgLoginFailed = "登录失败";

        /// <summary>
        /// The two token message texts have no matching numeric or QUE_ code here.
        /// </summary>
        public const string MsgTokenError = "Token无效";

        public const string MsgTokenExpired = "Token过期";
    }
}
