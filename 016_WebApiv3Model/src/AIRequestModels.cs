using System.Collections.Generic;

namespace WebApi.v3.Model
{
    /// <summary>
    /// Request model for AI chat
    /// </summary>
    public class AILkeRequest
    {
        /// <summary>
        /// Public fields, not properties, so these three chat and prompt requests carry no model
        /// choice and no defaults.
        /// </summary>
        public string visitorId; // unique identifier per visitor
        public string sessionId; // optional: tracks one chat window
        public string prompt;    // The prompt to be sent to the AI model
    }

    /// <summary>
    /// Request model for Formula prompt processing
    /// </summary>
    public class AIFormulaRequest
    {
        public string prompt;    // The prompt to be sent to the AI model
        /// <summary>
        /// When left null, the caller is asking for a new session to be created.
        /// </summary>
        public string sessionId; // Allows caller to specify or create a new session when not provided
    }

    /// <summary>
    /// Request model for Command prompt processing
    /// </summary>
    public class AICmdRequest
    {
        public string prompt;    // The prompt to be sent to the AI model
        public string sessionId; // Allows caller to specify or create a new session when not provided
    }

    /// <summary>
    /// Request model for Translation prompt processing
    /// </summary>
    public class AITranslateRequest
    {
        public string txt { get; set; }
        public string lan { get; set; }
        /// <summary>
        /// Every task request defaults modelId to DeepSeek_V3, so a caller that leaves the field
        /// out gets that model rather than the enum's zero value.
        /// </summary>
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Request model for batch translation
    /// </summary>
    public class AITranslateBatchRequest
    {
        public List<string> TxtList { get; set; } //Original text list to be translated
        public string Lan { get; set; }           //Target translation language (e.g.: "zh","en","ja","ko","fr","de","th","vi","ms","sv","pt" etc.)
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for batch translation
    /// </summary>
    public class AITranslateBatchResponse
    {
        /// <summary>
        /// Holds one translated string for each entry of the request's TxtList.
        /// </summary>
        public List<string> TxtList { get; set; } //Translation result list
    }
    /// <summary>
    /// Request model for data extraction
    /// </summary>
    public class AIExtractRequest
    {
        public string txt { get; set; }
        public string extractRule { get; set; }
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Request model for batch data extraction
    /// </summary>
    public class AIExtractBatchRequest
    {
        public List<string> DataList { get; set; }     //Original data list
        public string ExtractRule { get; set; }        //Extraction rule
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for batch data extraction
    /// </summary>
    public class AIExtractBatchResponse
    {
        /// <summary>
        /// Holds one extraction result for each entry of the request's DataList.
        /// </summary>
        public List<string> DataList { get; set; }     //Extraction result list
    }
    /// <summary>
    /// Request model for data query
    /// </summary>
    public class AIAskRequest
    {
        public string data { get; set; }
        /// <summary>
        /// txt and question default to empty strings, so a request that leaves them out arrives
        /// with "" rather than null; data has no default and stays null when absent.
        /// </summary>
        public string txt { get; set; } = "";
        public string question { get; set; } = "";
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Request model for batch data query
    /// </summary>
    public class AIAskBatchRequest
    {
        /// <summary>
        /// Each entry carries both the data and its question, since this batch request has no
        /// separate question field.
        /// </summary>
        public List<string> DataList { get; set; }          //Original data list + question
        /// <summary>
        /// Defaults to false when the field is left out, so full results are requested unless the
        /// caller sets it.
        /// </summary>
        public bool IsOnlyAns { get; set; } = false;        //Whether to only return the answer
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for batch data query
    /// </summary>
    public class AIAskBatchResponse
    {
        /// <summary>
        /// Holds one query result for each entry of the request's DataList.
        /// </summary>
        public List<string> DataList { get; set; }          //Query result list
    }
    /// <summary>
    /// Request model for generation
    /// </summary>
    public class AIGenerateRequest
    {
        public string txt { get; set; }
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for generation
    /// </summary>
    public class AIGenerateResponse
    {
        public List<string> TxtList { get; set; } //Generated text list
    }
    /// <summary>
    /// Request model for splitting data
    /// </summary>
    public class AISplitRequest
    {
        public string txt { get; set; }
        public string splitRule { get; set; }
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for splitting data
    /// </summary>
    public class AISplitResponse
    {
        public List<string> TxtList { get; set; } //Split text list
    }
    /// <summary>
    /// Request model for batch splitting data
    /// </summary>
    public class AISplitBatchRequest
    {
        /// <summary>
        /// Name is camel-cased here but Pascal-cased on the other batch requests; JSON field names
        /// follow the property names, so callers must use each spelling as it stands.
        /// </summary>
        public List<string> txtList { get; set; } //Text list
        public string splitRule { get; set; }     //Split rule
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for batch splitting data
    /// </summary>
    public class AISplitBatchResponse
    {
        /// <summary>
        /// One inner list per entry of the request's txtList, holding the pieces that entry was
        /// split into.
        /// </summary>
        public List<List<string>> TxtTable { get; set; } //Split text list of lists
    }
    /// <summary>
    /// Request model for multiple choice
    /// </summary>
    public class AIChoiceRequest
    {
        public string question { get; set; }
        /// <summary>
        /// Carried as a single string rather than a list, unlike the batch form, which takes the
        /// answers as list items.
        /// </summary>
        public string answerList { get; set; }
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Request model for batch multiple choice
    /// </summary>
    public class AIChoiceBatchRequest
    {
        /// <summary>
        /// Each inner list is one question followed by its answer list; the response TxtList holds
        /// one result per inner list.
        /// </summary>
        public List<List<string>> queAnswerTable { get; set; } //Pair list: [Question, Answer List]
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for batch multiple choice
    /// </summary>
    public class AIChoiceBatchResponse
    {
        public List<string> TxtList { get; set; } //Response list
    }
    /// <summary>
    /// Request model for similar text
    /// </summary>
    public class AISimilarTextRequest
    {
        /// <summary>
        /// Texts to match against AllTxtList; the response TxtList holds the results.
        /// </summary>
        public List<string> TxtList { get; set; }    //Text list
        public List<string> AllTxtList { get; set; } //Reference text list
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }
    /// <summary>
    /// Response model for similar text
    /// </summary>
    public class AISimilarTextResponse
    {
        public List<string> TxtList { get; set; } //Response list
    }
    /// <summary>
    /// Request model for common analysis prompt
    /// </summary>
    public class AICommonAnalysisRequest
    {
        /// <summary>
        /// Sent alongside prompt as the system-level instruction for free analysis.
        /// </summary>
        public string sysPrompt { get; set; }
        public string prompt { get; set; }
        public WebAIModelEnum modelId { get; set; } = WebAIModelEnum.DeepSeek_V3;
    }

}
