/*
 * Wraps a set of workflow apps, one class per task: ask, choice, extract, generate, similar text,
 * split and translate, with batch variants for all but generate and similar text. Every wrapper
 * builds a Request, fills its parameters object with the task's inputs, and awaits SendMsg on an
 * AppBase built from the token and the workflow app id. Most batch variants first turn their list
 * into one string with JsonHelper.ToJsonArrayString; the choice batch passes its table as is. On
 * any exception the caller gets the freshly constructed NestedData, and the exception itself is
 * discarded.
 */
using System.Collections.Generic;
using System;
using Newtonsoft.Json;
using System.Threading.Tasks;

namespace WebApi.AIComponent.ByteDanceAI.APP
{
    /// <summary>
    /// These parameter shapes inherit from Parameters so they can be assigned to
    /// Request.parameters.
    /// </summary>
    public class ExtractWorkFlowModel : Parameters
    {
        public string txt { get; set; }
        public string extractRule { get; set; }
    }
    public class ExtractBatchWorkFlowModel : Parameters
    {
        /// <summary>
        /// Holds the texts after WorkFlowExtractBatch has converted them into one JSON array
        /// string, not a list.
        /// </summary>
        public string txtJson { get; set; }
        public string extractRule { get; set; }
    }
    public class ChoiceWorkFlowModel : Parameters
    {
        public string question { get; set; }
        /// <summary>
        /// This is a single string, so the caller formats the candidate answers itself.
        /// </summary>
        public string answerList { get; set; }
    }
    public class ChoiceBatchWorkFlowModel : Parameters
    {
        /// <summary>
        /// The table is sent as nested lists rather than as a pre-converted string, unlike the
        /// other batch inputs.
        /// </summary>
        public List<List<string>> queAnswerTable { get; set; }
    }
    public class WorkFlowAsk
    {
        /// <summary>
        /// Built once per wrapper, so every SendMsg on the instance goes through the same app.
        /// </summary>
        AppBase app = null;
        public WorkFlowAsk(string token, string workFlow_appId)
        {
            // This AppBase takes the token first and the workflow app id second.
            app = new AppBase(token, workFlow_appId);
        }

        /// <summary>
        /// 字符串分类搜索，适合少量问题批量提问
        /// </summary>
        /// <param name="question">代判段文</param>
        /// <param name="prompt">原始提示词，经处理用于传给智能体</param>
        /// <returns></returns>
        public async Task<NestedData> SendMsg(string question,string prompt="")
        {
            // Returned unchanged if anything below throws, and the exception is not reported to
            // the caller.
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                AskWorkFlowModel parameter = new AskWorkFlowModel();
                parameter.question = question;
                // The caller's prompt travels in data, while the prompt field is always set to
                // ".".
                parameter.data = prompt;
                parameter.prompt = ".";
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                // The caught exception is dropped, so the caller sees no message explaining the
                // failure.
                return data;
            }
        }

    }
    public class WorkFlowAskBatch
    {
        AppBase app = null;
        public WorkFlowAskBatch(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(List<string> dataList, bool isOnlyAns)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                AskBatchWorkFlowModel parameter = new AskBatchWorkFlowModel();
                // The list becomes a single string field before sending.
                string dataListStr = JsonHelper.ToJsonArrayString(dataList);
                parameter.dataList = dataListStr;
                // isOnlyAns is passed through unchanged; its effect is decided by the workflow,
                // not in this code.
                parameter.isOnlyAns = isOnlyAns;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowChoice
    {
        AppBase app = null;
        public WorkFlowChoice(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(string question, string answerList)
        {
            NestedData data = new NestedData();
            try
            {                
                Request request = new Request();
                ChoiceWorkFlowModel parameter = new ChoiceWorkFlowModel();
                parameter.question = question;
                // answerList is forwarded as given, with no parsing or validation.
                parameter.answerList = answerList;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowChoiceBatch
    {
        AppBase app = null;
        public WorkFlowChoiceBatch(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(List<List<string>> queAnswerTable)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                ChoiceBatchWorkFlowModel parameter = new ChoiceBatchWorkFlowModel();
                // No conversion is done: the nested list is placed on the parameters exactly as
                // received.
                parameter.queAnswerTable = queAnswerTable;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowExtract
    {
        AppBase app = null;
        public WorkFlowExtract(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(string txt, string extractRule)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                ExtractWorkFlowModel parameter = new ExtractWorkFlowModel();
                parameter.txt = txt;
                // The text and its rule are forwarded verbatim as two separate fields.
                parameter.extractRule = extractRule;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowExtractBatch
    {
        AppBase app = null;
        public WorkFlowExtractBatch(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(List<string> txtJson, string extractRule)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                ExtractBatchWorkFlowModel parameter = new ExtractBatchWorkFlowModel();
                // txtJson arrives as a list and leaves as the JSON array string stored in the
                // property of the same name.
                string txtListStr = JsonHelper.ToJsonArrayString(txtJson);
                parameter.txtJson = txtListStr;
                parameter.extractRule = extractRule;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowGenerate
    {
        AppBase app = null;
        public WorkFlowGenerate(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(string txt)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                GeneratWorkFlowModel parameter = new GeneratWorkFlowModel();
                // A single text field is all this wrapper sends to the workflow.
                parameter.txt = txt;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowSimilarText
    {
        AppBase app = null;
        public WorkFlowSimilarText(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        /// <summary>
        /// A null req throws when its lists are read, and the catch turns that into the fresh
        /// NestedData.
        /// </summary>
        public async Task<NestedData> SendMsg(WebApi.v3.Model.AISimilarTextRequest req)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                SimilarTextWorkFlowModel parameter = new SimilarTextWorkFlowModel();
                // Both inputs are copied straight from the request model without conversion.
                parameter.txtList = req.TxtList;
                parameter.allTxtList = req.AllTxtList;                
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowSplit
    {
        AppBase app = null;
        public WorkFlowSplit(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(string txt, string splitRule)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                SplitWorkFlowModel parameter = new SplitWorkFlowModel();
                parameter.txt = txt;
                // splitRule is forwarded verbatim alongside the single text.
                parameter.splitRule = splitRule;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowSplitBatch
    {
        AppBase app = null;
        public WorkFlowSplitBatch(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(List<string> txtList, string splitRule)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                SplitBatchWorkFlowModel parameter = new SplitBatchWorkFlowModel();
                // Uses the same array conversion as the other batch wrappers, so the workflow
                // receives one string field.
                string txtListStr = JsonHelper.ToJsonArrayString(txtList);                
                parameter.txtList = txtListStr;
                parameter.splitRule = splitRule;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowTranslate
    {
        AppBase app = null;
        public WorkFlowTranslate(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(string txt, string lan)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                TranslateWorkFlowModel parameter = new TranslateWorkFlowModel();
                // The text goes in the field named input, not txt as in the other wrappers.
                parameter.input = txt;
                parameter.lan = lan;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                return data;
            }
        }

    }
    public class WorkFlowTranslateBatch
    {
        AppBase app = null;
        public WorkFlowTranslateBatch(string token, string workFlow_appId)
        {
            app = new AppBase(token, workFlow_appId);
        }

        public async Task<NestedData> SendMsg(List<string> txtList, string lan)
        {
            NestedData data = new NestedData();
            try
            {
                Request request = new Request();
                TranslateBatchWorkFlowModel parameter = new TranslateBatchWorkFlowModel();
                string txtListStr = string.Join(";", txtList);
                // The JSON array string is what gets sent, together with lan.
                parameter.txtList = JsonHelper.ToJsonArrayString(txtList);
                parameter.lan = lan;
                request.parameters = parameter;
                data = await app.SendMsg(request);
                return data;
            }
            catch (Exception ex)
            {
                // As in every wrapper here, a failure returns the untouched NestedData.
                return data;
            }
        }

    }
}
