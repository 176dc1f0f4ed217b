/*
 * Registers six Excel worksheet functions that send cell text to a remote AI service and put its
 * answer into the calling cell. Each public function checks its arguments, turns object arguments
 * into strings and hands a private worker to ExcelAsyncUtil.Run, so the HTTP call runs off Excel's
 * calculation thread. Each worker builds a request object, adds a UserCert header from
 * GetUserCert, posts JSON to one AIAgent endpoint and reads Data from the ApiResponse. Argument
 * checks return #VALUE!, while later failures come back as text starting with "出错了:" (a one-cell
 * array for AI_Split).
 */
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;
using VelnoMex.UDF.Subform;
using Microsoft.Office.Interop.Excel;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Drawing.Text;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using WebApi.v3.Model;

namespace VelnoMex.UDF.UDF
{
    /// <summary>
    /// Holds only static members and no state, so every worksheet call builds its own request,
    /// header dictionary and HttpClientHelper.
    /// </summary>
    public class UDF_AI
    {
        #region AI翻译
        [ExcelFunction(
         Name = "FF.AITranslate",
         IsVolatile = false,
         IsMacroType = true,
         IsThreadSafe = false,
         Description = "AI翻译函数，支持多语言翻译",
         Category = "表格助手-扩展函数"
     )]
        public static object AI_Trans(
            [ExcelArgument(
                Name = "表达式",
                Description = "输入文本或选一个单元格")]
            object text,
            [ExcelArgument(
                Name = "翻译输出的语言",
                Description = "输入文本选择语言")]
            string lan,
           [ExcelArgument(
                Name = "AI模型可为空",
                Description = "选择ai模型,0:DeepSeek-V3;1:DeepSeek-R1;2:通义千问-MAX;3:通义千问-Plus;4:豆包;5:混元。默认放空为DeepSeek-V3")]
            int model = 0)
        {
            // Returns #VALUE! at once, without contacting the service, whenever
            // DnaHelper.IsMissOrEmpty reports the argument as missing or empty.
            if (DnaHelper.IsMissOrEmpty(text))
                return ExcelError.ExcelErrorValue;
            if (DnaHelper.IsMissOrEmpty(lan))
                return ExcelError.ExcelErrorValue;

            // Excel-DNA passes a numeric cell as a double, so 12.5 is sent as the text "12.5".
            string txt = text.ToString();
            // Excel-DNA identifies the call by "AI_Trans" plus this key, for example
            // "hello_English_0". While a call with the same key is pending, the cell shows #N/A
            // and no second request starts. A change to the text, language or model gives a new
            // key and a new request.
            return ExcelAsyncUtil.Run("AI_Trans",
                $"{txt}_{lan}_{model}", () => Translate(txt, lan, model));
        }

        /// <summary>
        /// Runs on the worker started by ExcelAsyncUtil.Run and returns the translated string or an
        /// error text, never throwing back into Excel.
        /// </summary>
        private static string Translate(string text, string lan, int model)
        {

            // Guards again because the worker can be reached with an empty string even after the
            // argument check.
            if (string.IsNullOrEmpty(text))
                return "出错了: 请输入待翻译文本";

            try
            {
                // 构建请求体
                var requestData = new AITranslateRequest
                {
                    txt = text,  // 使用传入的text参数
                    lan = lan,   // 使用传入的lan参数
                    modelId = GetAIModel(model) // 使用传入的model参数
                };

                string requestJson = JsonConvert.SerializeObject(requestData);

                // 构建请求头
                var headers = new Dictionary<string, string>();

                // The certificate is built before any network work. An empty result means no
                // stored login, so the method returns without posting.
                string cert = GetUserCert();

                if (string.IsNullOrEmpty(cert))
                    return "出错了: 未登录";

                headers.Add("UserCert", cert);

                var httpHelper = new HttpClientHelper();
                // Result blocks this worker thread until the post finishes. A failed task raises
                // an AggregateException, which the catch below turns into cell text.
                string response = httpHelper.PostAsync(
                    "https://api.cellhelper.example/v3/AIAgent/AITranslate",
                    requestJson,
                    headers
                ).Result;

                // The endpoint's JSON is read as ApiResponse<string>, and its Data string becomes
                // the cell value unchanged.
                var result = JsonConvert.DeserializeObject<ApiResponse<string>>(response);

                return result.Data;
            }
            catch (Exception ex)
            {
                // Any exception, including network, deserialization or null-access errors, becomes
                // text with the same prefix as the other error messages.
                return "出错了: " + ex.Message;
            }
        }
        #endregion

        #region AI生成文本分析
        [ExcelFunction(
        Name = "FF.AIExtract",
        IsVolatile = false,
        IsMacroType = true,
        IsThreadSafe = false,
        Description = "AI文本提取函数，支持根据规则提取文本内容",
        Category = "表格助手-扩展函数"
    )]
        public static object AI_Extract(
        [ExcelArgument(
            Name = "表达式",
            Description = "输入文本或选一个单元格")]
        object text,
        [ExcelArgument(
            Name = "提取规则",
            Description = "输入文本")]
            object extractRule,
        [ExcelArgument(
            Name = "AI模型可为空",
            Description = "选择ai模型,0:DeepSeek-V3;1:DeepSeek-R1;2:通义千问-MAX;3:通义千问-Plus;4:豆包;5:混元。默认放空为DeepSeek-V3")]
            int model = 0)
        {
            // Both the text and the extraction rule must be present, or the cell gets #VALUE!.
            if (DnaHelper.IsMissOrEmpty(text))
                return ExcelError.ExcelErrorValue;

            if (DnaHelper.IsMissOrEmpty(extractRule))
                return ExcelError.ExcelErrorValue;

            string txt = text?.ToString();

            string extractRuleStr = extractRule?.ToString();

            // Excel-DNA tracks the call by "AI_Extract" plus this key, so editing the text, the
            // rule or the model starts a new request.
            return ExcelAsyncUtil.Run("AI_Extract",
                $"{txt}_{extractRule}_{model}", () => Extract(txt, extractRuleStr, model));
        }

        /// <summary>
        /// Mirrors Translate but posts txt and extractRule to the AIExtract endpoint and returns
        /// the service's Data string.
        /// </summary>
        private static string Extract(string text, string extractRule, int model)
        {
            if (string.IsNullOrEmpty(text))
                return "出错了: 请输入待提取文本";
            try
            {
                // 构建请求体
                var requestData = new AIExtractRequest
                {
                    txt = text,
                    extractRule = extractRule,
                    modelId = GetAIModel(model)
                };

                string requestJson = JsonConvert.SerializeObject(requestData);

                // 构建请求头
                var headers = new Dictionary<string, string>();

                string cert = GetUserCert();

                // Login is checked before the post, so without stored credentials no request
                // leaves the machine.
                if (string.IsNullOrEmpty(cert))
                    return "出错了: 未登录";

                headers.Add("UserCert", cert);

                var httpHelper = new HttpClientHelper();
                string response = httpHelper.PostAsync(
                     "https://api.cellhelper.example/v3/AIAgent/AIExtract",
                    requestJson,
                    headers
                ).Result;

                // Only Data is used. Any other fields of the response are ignored.
                var result = JsonConvert.DeserializeObject<ApiResponse<string>>(response);

                return result.Data;
            }
            catch (Exception ex)
            {
                return "出错了: " + ex.Message;
            }
        }
        #endregion

        #region AI解决问题
        [ExcelFunction(
       Name = "FF.AIAsk",
       IsVolatile = false,
       IsMacroType = true,
       IsThreadSafe = false,
       Description = "AI提问函数，支持自然语言问答",
       Category = "表格助手-扩展函数"
   )]
        public static object AI_Ask(
          [ExcelArgument(
           Name = "问题",
           Description = "需要解决的问题，若需引用参数可以输入{1}引用参数，如:{1}是月销售总额，{2}是月销售数量")]
           string question,
          [ExcelArgument(
               Name = "AI模型可为空",
               Description = "选择ai模型,0:DeepSeek-V3;1:DeepSeek-R1;2:通义千问-MAX;3:通义千问-Plus;4:豆包;5:混元。默认放空为DeepSeek-V3")]
           int model = 0,
            [ExcelArgument(
             Name = "参数{1}",
             Description = "可选:输入文本或选一个单元格")]
            object text1 = null,
             [ExcelArgument(
              Name = "参数{2}",
              Description = "可选:输入文本或选一个单元格")]
            object text2 = null,
             [ExcelArgument(
              Name = "参数{3}",
              Description = "可选:输入文本或选一个单元格")]
            object text3 = null,
             [ExcelArgument(
              Name = "参数{4}",
              Description = "可选:输入文本或选一个单元格")]
            object text4 = null,
             [ExcelArgument(
              Name = "参数{5}",
              Description = "可选:输入文本或选一个单元格")]
            object text5 = null
          )
        {
            // Only the question is required. The five parameter slots may all be empty.
            if (DnaHelper.IsMissOrEmpty(question))
                return ExcelError.ExcelErrorValue;

            string data = "";
            // Produces text such as "{1}:100,{3}:5", which the service can match against {1}..{5}
            // placeholders in the question.
            data = BuildMarkers(text1, text2, text3, text4, text5);

            // Because the joined parameter text is part of the key, a change in any referenced
            // parameter cell starts a new request.
            return ExcelAsyncUtil.Run("AI_Ask",
                $"{question}_{data}_{model}", () => Ask(question, data, model));
        }

        /// <summary>
        /// Sends the question together with the joined parameter text. The modelId argument here is
        /// still the raw 0 to 5 number and is mapped by GetAIModel.
        /// </summary>
        private static string Ask(string question, string data, int modelId)
        {
            if (string.IsNullOrEmpty(question))
                return "出错了: 请输入待提问文本";
            try
            {
                // 构建请求体
                var requestData = new AIAskRequest
                {
                    question = question,
                    data = data,
                    modelId = GetAIModel(modelId)
                };

                string requestJson = JsonConvert.SerializeObject(requestData);

                // 构建请求头
                var headers = new Dictionary<string, string>();

                string cert = GetUserCert();

                if (string.IsNullOrEmpty(cert))
                    return "出错了: 未登录";

                headers.Add("UserCert", cert);

                var httpHelper = new HttpClientHelper();
                string response = httpHelper.PostAsync(
                    "https://api.cellhelper.example/v3/AIAgent/AIAsk",
                    requestJson,
                    headers
                ).Result;

                // The answer is read from Data as a plain string, like the translate and extract
                // calls.
                var result = JsonConvert.DeserializeObject<ApiResponse<string>>(response);

                return result.Data;
            }
            catch (Exception ex)
            {
                return "出错了: " + ex.Message;
            }
        }

        #endregion

        #region AI 生成数据
        [ExcelFunction(
       Name = "FF.AIGenData",
       IsVolatile = false,
       IsMacroType = true,
       IsThreadSafe = false,
       Description = "AI生成数据函数，支持根据规则生成文本内容",
       Category = "表格助手-扩展函数"
   )]
        public static object AI_GenData(
        [ExcelArgument(
       Name = "生成规则",
       Description = "输入文本或选一个单元格")]
       object text,
            [ExcelArgument(
               Name = "AI模型可为空",
               Description = "选择ai模型,0:DeepSeek-V3;1:DeepSeek-R1;2:通义千问-MAX;3:通义千问-Plus;4:豆包;5:混元。默认放空为DeepSeek-V3")]
           int model = 0)
        {
            // The rule is the only required input. It is sent as txt in an AIGenerateRequest.
            if (DnaHelper.IsMissOrEmpty(text))
                return ExcelError.ExcelErrorValue;

            string txt = text?.ToString();

            return ExcelAsyncUtil.Run("AI_GenData",
                $"{txt}_{model}", () => GenData(txt, model));
        }

        /// <summary>
        /// Unlike the other workers, the response Data is an AIGenerateResponse holding a list of
        /// texts rather than a single string.
        /// </summary>
        private static string GenData(string rule, int model)
        {
            if (string.IsNullOrEmpty(rule))
                return "出错了: 请输入生成规则";

            try
            {
                // 构建请求体
                var requestData = new AIGenerateRequest
                {
                    txt = rule,
                    modelId = GetAIModel(model)
                };

                string requestJson = JsonConvert.SerializeObject(requestData);

                // 构建请求头
                var headers = new Dictionary<string, string>();

                string cert = GetUserCert();

                if (string.IsNullOrEmpty(cert))
                    return "出错了: 未登录";

                headers.Add("UserCert", cert);

                var httpHelper = new HttpClientHelper();
                string response = httpHelper.PostAsync(
                      "https://api.cellhelper.example/v3/AIAgent/AIGenerate",
                    requestJson,
                    headers
                ).Result;

                var result = JsonConvert.DeserializeObject<ApiResponse<AIGenerateResponse>>(response);

                // Only the first generated text reaches the cell. An empty list yields the
                // "没有生成结果" message instead of a blank.
                return result.Data.TxtList.FirstOrDefault() ?? "出错了: 没有生成结果";
            }
            catch (Exception ex)
            {
                return "出错了: " + ex.Message;
            }
        }
        #endregion

        #region AI文本拆分
        [ExcelFunction(
   Name = "FF.AISplit",
   IsVolatile = false,
   IsMacroType = true,
   IsThreadSafe = false,
   Description = "AI拆分函数，支持根据规则拆分文本内容",
   Category = "表格助手-扩展函数"
)]
        public static object AI_Split(
     [ExcelArgument(
       Name = "拆分区域",
       Description = "输入文本或选一个单元格")]
       object text,
        [ExcelArgument(
       Name = "拆分规则",
       Description = "输入文本")]
       string rule,
          [ExcelArgument(
               Name = "AI模型可为空",
               Description = "选择ai模型,0:DeepSeek-V3;1:DeepSeek-R1;2:通义千问-MAX;3:通义千问-Plus;4:豆包;5:混元。默认放空为DeepSeek-V3")]
           int model = 0)
        {
            // Both the region text and the split rule must be present, or the cell gets #VALUE!.
            if (DnaHelper.IsMissOrEmpty(text))
                return ExcelError.ExcelErrorValue;
            if (DnaHelper.IsMissOrEmpty(rule))
                return ExcelError.ExcelErrorValue;

            string txt = text?.ToString();

            // The worker returns object[,], so the finished async call hands Excel an array rather
            // than a single value.
            return ExcelAsyncUtil.Run("AI_Split",
                $"{txt}_{rule}_{model}", () => Split(txt, rule, model));
        }

        /// <summary>
        /// Returns a one-row array with one column per split piece. Errors also come back as a 1×1
        /// array so the return type stays the same.
        /// </summary>
        private static object[,] Split(string txt, string rule, int model)
        {
            if (string.IsNullOrEmpty(rule))
                return new object[,] { { "出错了: 请输入拆分规则" } };

            try
            {
                // 构建请求体
                var requestData = new AISplitRequest
                {
                    txt = txt,
                    splitRule = rule,
                    modelId = GetAIModel(model)
                };

                string requestJson = JsonConvert.SerializeObject(requestData);

                // 构建请求头
                var headers = new Dictionary<string, string>();
                string cert = GetUserCert();

                if (string.IsNullOrEmpty(cert))
                    return new object[,] { { "出错了: 未登录" } };

                headers.Add("UserCert", cert);

                var httpHelper = new HttpClientHelper();
                string response = httpHelper.PostAsync(
                     "https://api.cellhelper.example/v3/AIAgent/AISplit",
                    requestJson,
                    headers
                ).Result;

                var result = JsonConvert.DeserializeObject<ApiResponse<AISplitResponse>>(response);

                // Lays the pieces out horizontally. For example, three pieces "a", "b", "c" give a
                // 1×3 array that fills three cells across.
                object[,] data = new object[1, result.Data.TxtList.Count];
                int index = 0;
                foreach (var item in result.Data.TxtList)
                {
                    data[0, index] = item;
                    index++;
                }
                return data;
            }
            catch (Exception ex)
            {
                return new object[,] { { "出错了: " + ex.Message } };
            }
        }
        #endregion

        #region AI选择题
        [ExcelFunction(
        Name = "FF.AIChoice",
        IsVolatile = false,
        IsMacroType = true,
        IsThreadSafe = false,
        Description = "AI选择题函数，支持从多个选项中选择最佳答案",
        Category = "表格助手-扩展函数"
    )]
        public static object AI_Choice(
        [ExcelArgument(
            Name = "提问内容",
            Description = "输入文本或选一个单元格")]
            object text,

        [ExcelArgument(
            Name = "答案选项",
            Description = "输入文本或选一个单元格,每个选项前须加序号")]
         object options,
          [ExcelArgument(
               Name = "AI模型可为空",
               Description = "选择ai模型,0:DeepSeek-V3;1:DeepSeek-R1;2:通义千问-MAX;3:通义千问-Plus;4:豆包;5:混元。默认放空为DeepSeek-V3")]
           int model = 0)
        {
            // Either missing argument gives #VALUE! before any options are processed.
            if (DnaHelper.IsMissOrEmpty(text) || DnaHelper.IsMissOrEmpty(options))
                return ExcelError.ExcelErrorValue;

            // 将text转换为string类型
            string txt = text?.ToString();

            // 处理options参数，可以是多行文本
            string processedOptions = "";

            // 处理不同类型的options参数
            // 处理二维数组(单元格区域)
            if (options is object[,] optionsArray)
            {
                // Flattens a selected range row by row into one comma-joined string, skipping
                // empty cells. For A1:B2 holding "A.x", empty, "B.y", "C.z", the result is
                // "A.x,B.y,C.z".
                StringBuilder sb = new StringBuilder();
                // Tracks whether a value has been written yet, so no comma comes before the first
                // value or after the last.
                bool first = true;

                // 遍历二维数组，每行有多个单元格
                for (int row = 0; row < optionsArray.GetLength(0); row++)
                {
                    for (int col = 0; col < optionsArray.GetLength(1); col++)
                    {
                        // Blank cells give null or an empty string and are skipped below, so gaps
                        // in the range add no extra commas.
                        string cellValue = optionsArray[row, col]?.ToString();
                        if (!string.IsNullOrEmpty(cellValue))
                        {
                            if (!first)
                                sb.Append(",");

                            sb.Append(cellValue);
                            first = false;
                        }
                    }
                }

                processedOptions = sb.ToString();
            }
            else
            {
                // 单个选项或其他类型
                processedOptions = options?.ToString() ?? "";
            }

            // The key uses the flattened options, so two different ranges with the same values
            // share one call.
            return ExcelAsyncUtil.Run("AI_Choice",
                $"{txt}_{processedOptions}_{model}", () => Choice(txt, processedOptions, model));
        }

        /// <summary>
        /// Checks question and options again, since a range of only blank cells flattens to an
        /// empty options string.
        /// </summary>
        private static string Choice(string question, string options, int model)
        {
            if (string.IsNullOrEmpty(question))
                return "出错了: 请输入待提问文本";

            // Catches the case where every selected option cell was blank.
            if (string.IsNullOrEmpty(options))
                return "出错了: 请输入答案选项";

            try
            {
                // 构建请求体
                var requestData = new AIChoiceRequest
                {
                    question = question,
                    answerList = options,
                    modelId = GetAIModel(model)
                };

                string requestJson = JsonConvert.SerializeObject(requestData);

                // 构建请求头
                var headers = new Dictionary<string, string>();

                string cert = GetUserCert();

                if (string.IsNullOrEmpty(cert))
                    return "出错了: 未登录";

                headers.Add("UserCert", cert);

                var httpHelper = new HttpClientHelper();
                string response = httpHelper.PostAsync(
                    "https://api.cellhelper.example/v3/AIAgent/AIChoice",
                    requestJson,
                    headers
                ).Result;

                // The service's chosen answer arrives as a plain string in Data.
                var result = JsonConvert.DeserializeObject<ApiResponse<string>>(response);

                return result.Data;
            }
            catch (Exception ex)
            {
                return "出错了: " + ex.Message;
            }
        }
        #endregion

        #region 获取登陆信息
        /// <summary>
        /// Returns the certificate string for the UserCert header, or an empty string that every
        /// worker reads as "not logged in".
        /// </summary>
        private static string GetUserCert() 
        { 
        string userName = NewMem.LoginHelper.GetLocalUserName();
            string enpwd = NewMem.LoginHelper.GetLocalEnpwd();
        
        // Both the stored user name and the stored password value must be present. If either is
        // missing, the empty result stops the caller before any request is made.
        if (string.IsNullOrEmpty(userName) || string.IsNullOrEmpty(enpwd))
            return "";
            
        string cert = UserCert.MakeUserCertString(userName, enpwd);
        return cert;
        }
        #endregion

        #region 获取ai模型
        /// <summary>
        /// Maps the model number shown in the argument help to the service enum. Any number outside
        /// 0 to 5 falls back to DeepSeek_V3, so 9 or -1 behaves like the default 0.
        /// </summary>
        private static WebAIModelEnum GetAIModel(int model) 
        { 
            switch (model)
            {
                case 0:
                    return WebAIModelEnum.DeepSeek_V3;
                case 1:
                    return WebAIModelEnum.DeepSeek_R1;
                case 2:
                    return WebAIModelEnum.TongYi_MAX;
                case 3:
                    return WebAIModelEnum.TongYi_Plus;
                case 4:
                    return WebAIModelEnum.DouBao;
                case 5:
                    return WebAIModelEnum.HunYuan;
                default:
                    return WebAIModelEnum.DeepSeek_V3;
            }
        }
        #endregion

        #region 拼接marker数组
        /// <summary>
        /// Joins up to five optional parameters into one "marker:value" list. Each marker keeps its
        /// slot number even when earlier slots are empty.
        /// </summary>
        private static string BuildMarkers(
    object text1,
    object text2,
    object text3,
    object text4,
    object text5)
        {
            var sb = new StringBuilder();

            AppendMarker(sb, "{1}", text1);
            AppendMarker(sb, "{2}", text2);
            AppendMarker(sb, "{3}", text3);
            AppendMarker(sb, "{4}", text4);
            AppendMarker(sb, "{5}", text5);

            return sb.ToString();
        }

        /// <summary>
        /// Appends one "{n}:value" pair, adding a comma only when something was already written.
        /// </summary>
        private static void AppendMarker(StringBuilder sb, string marker, object value)
        {
            // Null and empty values are skipped, so an unused slot leaves no marker. For example,
            // with only text2 = "7" the result is "{2}:7".
            if (string.IsNullOrEmpty(value?.ToString()))
                return;

            if (sb.Length > 0)
            {
                sb.Append(",");
            }

            sb.Append(marker);
            sb.Append(":");
            // The value is appended through its own ToString, so a numeric cell appears in its
            // default .NET text form.
            sb.Append(value);
        }
        #endregion
    }
}
