/*
 * Response envelope: ApiResponseBase carries status, code, message and extra text, and
 * ApiResponse<T> adds a typed Data payload on top of it.
 */
using System.Security.Cryptography;

namespace WebApi.v3.Model
{
    //// <summary>
    //// 回复都包含4个属性
    //// </summary>
    public class ApiResponseBase
    {
        public int StatusCode { get; set; }
        public string Code { get; set; }
        public string Message { get; set; }

        public string Extra { get; set; }
    }

    public class ApiResponse<T> : ApiResponseBase
    {
        public T Data { get; set; }
    }
}
