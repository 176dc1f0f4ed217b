/*
 * Holds small JSON helpers. SafeDeserializeObject turns empty or malformed text into null instead
 * of an exception. ToJsonArrayString turns a string list into the JSON array text that the
 * workflow wrappers pass as a single variable.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;

namespace WebApi.AIComponent
{
    public static class JsonHelper
    {
        public static T SafeDeserializeObject<T>(string json) where T : class
        {
            // The shape check looks only at the outer brackets. "{oops}" passes here and becomes
            // null in the catch below, while null, blank or "abc" return null without being
            // parsed.
            if (!IsValidJson(json)) return null;
            try
            {
                return JsonConvert.DeserializeObject<T>(json, new JsonSerializerSettings
                {
                    MissingMemberHandling = MissingMemberHandling.Ignore // 全局配置忽略缺失字段
                });
            }
            catch (JsonException)
            {
                return null;
            }
        }

        // 基础JSON格式校验（仅检查对象或数组的首尾字符）
        private static bool IsValidJson(string json)
        {
            json = json?.Trim();
            return !string.IsNullOrEmpty(json) &&
                  ((json.StartsWith("{") && json.EndsWith("}")) || // 检查JSON对象格式
                   (json.StartsWith("[") && json.EndsWith("]")));   // 检查JSON数组格式
        }

        public static string ToJsonArrayString(List<string> txtList)
        {
            if (txtList == null || txtList.Count == 0)
            {
                // Null and empty lists both give "[]", and ["a","b"] gives ["a","b"].
                return "[]";
            }

            // 使用Newtonsoft.Json序列化为标准JSON数组格式
            return JsonConvert.SerializeObject(txtList);
        }
    }
}
