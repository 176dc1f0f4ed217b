/*
 * Factory methods that build response envelopes from the ApiCodes constants, so callers return a
 * consistent shape. Every builder sets Extra to an empty string rather than leaving it null.
 */
namespace WebApi.v3.Model
{
    public class QuickResponse
    {

        /// <summary>
        /// On success the status is 200 and the code is QUE_Succeed; Message defaults to empty and
        /// Data holds obj as given.
        /// </summary>
        public static ApiResponse<T> Succeed<T>(T obj, string message = "")
        {
            var response = new ApiResponse<T>();
            response.StatusCode = ApiCodes.Succeed;
            response.Code = ApiCodes.QueSucceed;
            response.Message = message;
            response.Data = obj;
            response.Extra = "";
            return response;
        }
        public static ApiResponseBase Failed(string message = "请求失败")
        {
            var response = new ApiResponseBase();
            response.StatusCode = ApiCodes.Failed;
            response.Code = ApiCodes.QueFailed;
            response.Message = message;
            response.Extra = "";
            return response;

        }

        /// <summary>
        /// Sets the same StatusCode and Code values as Failed; only the default message text
        /// differs.
        /// </summary>
        public static ApiResponseBase ErrorParam(string message = "参数无效")
        {
            var response = new ApiResponseBase();
            response.StatusCode = ApiCodes.Failed;
            response.Code = ApiCodes.QueFailed;
            response.Message = message;
            response.Extra = "";
            return response;

        }
    }
}
