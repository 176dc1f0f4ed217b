/*
 * Plain data classes, nested in one container, that carry the requests and replies of several
 * outside web services: bank card lookup and verification, ID card checks, parcel tracking, IP
 * lookup, phone verification, invoice and table OCR, address parsing and standardization,
 * translation, and a catalogue of downloadable items. Requests are filled by the caller, and
 * replies are filled by Newtonsoft.Json from the service's JSON, so property names either match
 * the wire names as written or are mapped with JsonProperty. The types share no state and need no
 * call order. Apart from properties, the only logic is computed flags (IsNull, IsError, IsSuccess)
 * that judge whether a reply holds usable data, plus two formatting helpers on the parcel-tracking
 * result.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace WebApi.v3.Model
{
    /// <summary>
    /// Has no members of its own and serves only as an outer scope, so every type below is reached
    /// as ApiServiceModel.TypeName.
    /// </summary>
    public class ApiServiceModel
    {
        #region 工商银行储蓄卡卡号

        /// <summary>
        /// Carries the card number to look up. The caller is expected to pass it as a string, so
        /// leading zeros and long digit runs survive unchanged.
        /// </summary>
        public class BankCardRequest
        {
            public string BankCardNumber { get; set; }
        }

        /// <summary>
        /// Reply of the card-number lookup. The numeric error_code is the primary signal, and the
        /// detail lives in result.
        /// </summary>
        public class BankCardResponse
        {
            public BankCard_Result result { get; set; }
            public string reason { get; set; }
            public int error_code { get; set; }
            public string ordersign { get; set; }
            /// <summary>
            /// True whenever the reply can't be used: any nonzero error_code, or a zero code with
            /// no result. For example, error_code 0 with result null gives IsNull true but IsError
            /// false, so callers that check only IsError can still meet a null result.
            /// </summary>
            public bool IsNull => !(error_code == 0 && result != null);
            /// <summary>
            /// Looks only at the code and ignores whether result arrived.
            /// </summary>
            public bool IsError => error_code != 0;
        }

        /// <summary>
        /// Card details as returned by the lookup. Every field is kept as a string, including
        /// lengths and the Luhn flag, so no numeric or boolean parsing happens during
        /// deserialization.
        /// </summary>
        public class BankCard_Result
        {
            public string bankname { get; set; }
            public string banknum { get; set; }
            public string cardprefixnum { get; set; }
            public string cardname { get; set; }
            public string cardtype { get; set; }
            public string cardprefixlength { get; set; }
            public string cardlength { get; set; }
            /// <summary>
            /// Stored as a string, not a bool, so the caller must compare against whatever text the
            /// service sends rather than test it as true or false.
            /// </summary>
            public string isLuhn { get; set; }
            public string bankurl { get; set; }
            public string enbankname { get; set; }
            public string abbreviation { get; set; }
            public string bankimage { get; set; }
            public string servicephone { get; set; }
            public string province { get; set; }
            public string city { get; set; }
        }

        #endregion

        #region 银行卡验证鉴权（三四要素） By 聚合数据

        /// <summary>
        /// Input for three- or four-element bank card verification: card number, ID number, real
        /// name and phone. Which of these are sent for a three-element check is decided by the
        /// calling code, not here.
        /// </summary>
        public class BankInfoFourRequest
        {
            public string BankCardNo { get; set; }
            public string IDCardNo { get; set; }
            public string RealName { get; set; }
            public string TelNum { get; set; }
        }

        /// <summary>
        /// One of the two reply shapes for card verification. It echoes the identity fields and
        /// carries a status string and message, with no computed success flag, so callers must
        /// interpret status themselves.
        /// </summary>
        public class BankInfoFour2Response
        {
            public string status { get; set; }
            public string msg { get; set; }
            public string idCard { get; set; }
            public string accountNo { get; set; }
            public string name { get; set; }
            public string bank { get; set; }
            public string cardName { get; set; }
            public string cardType { get; set; }
        }


        /// <summary>
        /// The other verification reply shape. It has a numeric ret and a nested data object whose
        /// code and desc hold the verification outcome.
        /// </summary>
        public class BankInfoFourResponse
        {
            public string msg { get; set; }
            /// <summary>
            /// An int, unlike the string status of the sibling reply, so the two verification
            /// replies can't share one success check.
            /// </summary>
            public int ret { get; set; }
            public string log_id { get; set; }
            public BankInfoFour_Result data { get; set; }
        }

        /// <summary>
        /// Verification outcome carried in BankInfoFourResponse.data. Both fields are strings and
        /// carry no flag of their own.
        /// </summary>
        public class BankInfoFour_Result
        {
            public string code { get; set; }
            public string desc { get; set; }
        }

        #endregion

        #region 身份证实名认证

        /// <summary>
        /// Input for real-name ID verification: an ID number paired with a name.
        /// </summary>
        public class IDCardRequest
        {
            /// <summary>
            /// 身份证号
            /// </summary>
            public string idCardNum { get; set; }

            /// <summary>
            /// 姓名
            /// </summary>
            public string name { get; set; }
        }

        /// <summary>
        /// Reply shape for one ID verification provider. It returns parsed details such as sex,
        /// region and birthday alongside status and msg.
        /// </summary>
        public class IDCardSiChuanPeiQinResponse
        {
            /// <summary>
            /// The first four fields start as empty strings, so a reply that leaves them out yields
            /// "" rather than null. The remaining fields stay null when they are missing.
            /// </summary>
            public string status { get; set; } = "";

            public string msg { get; set; } = "";

            public string idCard { get; set; } = "";

            public string name { get; set; } = "";

            public string sex { get; set; }

            public string area { get; set; }

            public string province { get; set; }

            public string city { get; set; }

            public string prefecture { get; set; }

            public string birthday { get; set; }

            public string addrCode { get; set; }

            public string lastCode { get; set; }
        }

        /// <summary>
        /// Reply shape for another ID verification provider. Here error_code is a string, so a
        /// success check must compare text, not a number.
        /// </summary>
        public class IDCardTencentResponse
        {
            public string error_code { get; set; }
            public string reason { get; set; }
            public IDCardTencent_Result result { get; set; }
        }

        /// <summary>
        /// The match flag isok tells whether the name and number pair was found. IdCardInfor then
        /// holds the region, sex and birthday details.
        /// </summary>
        public class IDCardTencent_Result
        {
            /// <summary>
            /// 姓名
            /// </summary>
            public string realname { get; set; }

            /// <summary>
            /// 卡号
            /// </summary>
            public string idcard { get; set; }

            /// <summary>
            /// 是否查询到匹配值，true=查询到，false=未查询到
            /// </summary>
            public bool isok { get; set; }

            /// <summary>
            /// 身份证信息
            /// </summary>
            public IDCardTencent_Data IdCardInfor { get; set; }
        }

        public class IDCardTencent_Data
        {
            /// <summary>
            /// 省份
            /// </summary>
            public string province { get; set; }

            /// <summary>
            /// 城市
            /// </summary>
            public string city { get; set; }


            /// <summary>
            /// 区县
            /// </summary>
            public string district { get; set; }


            /// <summary>
            /// 区域
            /// </summary>
            public string area { get; set; }

            /// <summary>
            /// 性别
            /// </summary>
            public string sex { get; set; }


            /// <summary>
            /// 生日
            /// </summary>
            public string birthday { get; set; }
        }

        #endregion

        #region 快递 API
        /// <summary>
        /// Tracking query: the waybill number plus a courier abbreviation chosen by the caller.
        /// </summary>
        public class KuaiDiRequest
        {
            /// <summary>
            /// 快递单号
            /// </summary>
            public string number { get; set; }

            /// <summary>
            /// 快递公司缩写
            /// </summary>
            public string kdType { get; set; }
        }


        /// <summary>
        /// Parcel tracking reply, with the route history nested in result.
        /// </summary>
        public class KuaiDiResponse
        {
            public string status { get; set; }

            public string msg { get; set; }

            public KuaiDi_Result result { get; set; }

            /// <summary>
            /// Only an exact empty status counts as empty. A status left null by deserialization
            /// makes IsNull false, and so does any non-empty status, whatever its meaning.
            /// </summary>
            public bool IsNull => status == "";
        }

        /// <summary>
        /// Tracking detail: courier, site and phone info, delivery state codes, and the list of
        /// scan events.
        /// </summary>
        public class KuaiDi_Result
        {
            public string number { get; set; }
            public string type { get; set; }
            public string deliverystatus { get; set; }
            public string issign { get; set; }

            public string expName { get; set; }

            public string expSite { get; set; }

            public string expPhone { get; set; }

            /// <summary>
            /// Each scan event is a time and status pair. ListToString flattens this list into
            /// text.
            /// </summary>
            public List<List_Item> list { get; set; }

            public string courier { get; set; }

            public string courierPhone { get; set; }

            public string updateTime { get; set; }

            public string takeTime { get; set; }

            public string logo { get; set; }


            /// <summary>
            /// Builds display text from the scan events as "time status" pairs. When isLastRecord
            /// is true, only the first element of list is returned; otherwise every element is
            /// joined with separator. For example, two events with separator "; " give "t1 s1; t2
            /// s2".
            /// </summary>
            public string ListToString(string separator, bool isLastRecord)
            {
                // A missing or empty list returns an empty string in both modes, which also keeps
                // First() below from throwing on an empty sequence.
                if (list == null || !list.Any()) return string.Empty;
                // Takes the first element as the record to show, so this mode depends on the order
                // in which the service lists events.
                if (isLastRecord)
                {
                    var data = list.First();
                    return $"{data.time} {data.status}";
                }
                // Joins in list order. The separator appears only between items, never at the
                // ends.
                return string.Join(separator, list.Select(t => $"{t.time} {t.status}"));
            }

            /// <summary>
            /// Maps the deliverystatus code to a Chinese label. The codes run from "0" (picked up)
            /// through "1" in transit, "2" out for delivery, "3" signed, "4" delivery failed, "5"
            /// problem parcel, and "6" returned and signed.
            /// </summary>
            public string deliverystatusMsg()
            {
                // Compares strings exactly, so " 3" or "03" will not match "3".
                switch (deliverystatus)
                {
                    case "0":
                        return "快递收件(揽件)";
                    case "1":
                        return "在途中";
                    case "2":
                        return "正在派件";
                    case "3":
                        return "已签收";
                    case "4":
                        return "派送失败（无法联系到收件人或客户要求择日派送，地址不详或手机号不清）";
                    case "5":
                        return "疑难件（收件人拒绝签收，地址有误或不能送达派送区域，收费等原因无法正常派送）";
                    case "6":
                        return "退件签收";
                    // Any other value, including a null deliverystatus, falls through to the
                    // "unknown" label rather than throwing.
                    default:
                        return "未知";
                }
            }
        }

        /// <summary>
        /// A single scan event in KuaiDi_Result.list. Both parts are raw strings, so time is not
        /// parsed as a date.
        /// </summary>
        public class List_Item
        {
            public string time { get; set; }

            public string status { get; set; }
        }

        #endregion

        #region IP地址查询（ip接口）

        /// <summary>
        /// IP lookup input, a single address string.
        /// </summary>
        public class IPInfoRequest
        {
            /// <summary>
            /// 该值取值来源于http请求头中的X-REAL-IP字段来获取用户真实IP
            /// </summary>
            public string ip { get; set; }
        }

        /// <summary>
        /// IP lookup reply. Like BankCardResponse, it separates the raw error code from the
        /// emptiness check.
        /// </summary>
        public class IPInfoResponse
        {
            /// <summary>
            /// 错误码。220201:IP地址格式错误
            /// </summary>
            public int error_code { get; set; }

            public string reason { get; set; }

            public DataResult result { get; set; }

            /// <summary>
            /// IsError only tests error_code. IsNull also fails when result is missing, so a zero
            /// code with result null is "not an error" yet still IsNull.
            /// </summary>
            public bool IsError => error_code != 0;
            public bool IsNull => !(error_code == 0 && result != null);
        }

        /// <summary>
        /// Location details for an IP. The C# names are PascalCase, and JsonProperty maps each one
        /// to the lowercase wire name so deserialization still binds.
        /// </summary>
        public class DataResult
        {
            /// <summary>
            /// 投递范围，尽可能到地区的统计单位
            /// </summary>
            [JsonProperty("land")]
            public string Land { get; set; }

            /// <summary>
            /// 国家名称
            /// </summary>
            [JsonProperty("country")]
            public string Country { get; set; }

            /// <summary>
            /// 城市名称
            /// </summary>
            [JsonProperty("city")]
            public string City { get; set; }

            /// <summary>
            /// 省份名称
            /// </summary>
            [JsonProperty("prov")]
            public string Prov { get; set; }

            /// <summary>
            /// 地区名称(区县级别)
            /// </summary>
            [JsonProperty("dist")]
            public string Dist { get; set; }

            /// <summary>
            /// 运营商服务商, 邮电, 联通, 移动运营商
            /// </summary>
            [JsonProperty("isp")]
            public string Isp { get; set; }

            /// <summary>
            /// 7位地区邮编
            /// </summary>
            [JsonProperty("zipcode")]
            public string Zipcode { get; set; }

            /// <summary>
            /// 英文地址名
            /// </summary>
            [JsonProperty("english")]
            public string English { get; set; }

            /// <summary>
            /// 国际域名名称
            /// </summary>
            [JsonProperty("cc")]
            public string Cc { get; set; }


            /// <summary>
            /// ip归属地经度
            /// </summary>
            [JsonProperty("longitude")]
            public string Longitude { get; set; }


            /// <summary>
            /// ip归属地纬度
            /// </summary>
            [JsonProperty("latitude")]
            public string Latitude { get; set; }


            /// <summary>
            /// ip所属IP段的起始IP地址
            /// </summary>
            [JsonProperty("beginip")]
            public string BeginIp { get; set; }


            /// <summary>
            /// ip所属IP段的结束IP地址
            /// </summary>
            [JsonProperty("endip")]
            public string EndIp { get; set; }


            /// <summary>
            /// ip归属地详细地名--JSON格式字符串，即为多边形地区打点数据(注意转义)
            /// </summary>
            [JsonProperty("area")]
            public string Area { get; set; }
        }

        /// <summary>
        /// Flattened IP result that repeats DataResult's fields and wire names and adds the queried
        /// ip and an errMsg. This lets one object carry either a location or an error message.
        /// </summary>
        public class IPQueryRlt
        {
            /// <summary>
            /// Starts as "" rather than null. It is not mapped with JsonProperty, so it binds to
            /// "ip" by name.
            /// </summary>
            public string ip { get; set; } = "";

            [JsonProperty("land")]
            public string Land { get; set; }

            [JsonProperty("country")]
            public string Country { get; set; }

            [JsonProperty("city")]
            public string City { get; set; }

            [JsonProperty("prov")]
            public string Prov { get; set; }

            [JsonProperty("dist")]
            public string Dist { get; set; }

            [JsonProperty("isp")]
            public string Isp { get; set; }

            [JsonProperty("zipcode")]
            public string Zipcode { get; set; }

            [JsonProperty("english")]
            public string English { get; set; }

            [JsonProperty("cc")]
            public string Cc { get; set; }

            [JsonProperty("longitude")]
            public string Longitude { get; set; }

            [JsonProperty("latitude")]
            public string Latitude { get; set; }

            [JsonProperty("beginip")]
            public string BeginIp { get; set; }

            [JsonProperty("endip")]
            public string EndIp { get; set; }

            [JsonProperty("area")]
            public string Area { get; set; }
            #region 自用字段

            /// <summary>
            /// A field for this program's own use. It defaults to "" so callers can test for an
            /// error message without a null check.
            /// </summary>
            public string errMsg { get; set; } = "";

            #endregion
        }
        #endregion

        #region 验证验证3

        /// <summary>
        /// Input for three-element phone verification: ID number, phone and name.
        /// </summary>
        public class PhoneInfoThreeRequest
        {
            public string idcard { get; set; }
            public string phoneNumber { get; set; }
            public string name { get; set; }
        }

        /// <summary>
        /// Reply of the three-element phone check. The outcome code res is nested inside result.
        /// </summary>
        public class PhoneInfoThreeResponse
        {
            public string code { get; set; }
            public string message { get; set; }
            public Phone_data_result result { get; set; }

            /// <summary>
            /// True when code is exactly "" or result is null. A null code passes the first test,
            /// so a reply missing code but carrying result counts as not empty.
            /// </summary>
            public bool IsNull
            {
                get
                {
                    if (code == "")
                        return true;
                    if (result == null)
                        return true;
                    return false;
                }
            }
        }

        /// <summary>
        /// Outcome record for the three-element check. Its res value is one of the codes listed
        /// below, such as MATCH or NOMATCH.
        /// </summary>
        public class Phone_data_result
        {
            //MATCH	认证成功的数据；
            //NOMATCH	认证失败的数据；
            //ERR_SYS	查询失败；
            //ERR_PARAM	手机号,姓名,身份证号三项有且只有一项为空；
            //NOEXIST	数据不存在；

            /// <summary>
            /// 姓名
            /// </summary>
            public string name { get; set; }
            /// <summary>
            /// 手机
            /// </summary>
            public string mobile { get; set; }

            /// <summary>
            /// 身份证
            /// </summary>
            public string idcard { get; set; }

            /// <summary>
            /// 认证结果 MATCH
            /// </summary>
            public string res { get; set; }

            /// <summary>
            /// 描述 认证成功的数据
            /// </summary>
            public string description { get; set; }

            /// <summary>
            /// 性别 W
            /// </summary>
            public string sex { get; set; }

            /// <summary>
            /// 生日 1947-12
            /// </summary>
            public string birthday { get; set; }

            /// <summary>
            /// 所在地 山西晋城
            /// </summary>
            public string address { get; set; }

            /// <summary>
            /// True only when all three identity fields are exactly empty strings. If any of them
            /// is null, or any is non-empty, the result is false.
            /// </summary>
            public bool IsNull => name == "" && mobile == "" && idcard == "";
        }

        #endregion

        #region 运营商手机号码查询
        /// <summary>
        /// Input for the two-element check of phone number against name.
        /// </summary>
        public class PhoneInfoTwoRequest
        {
            public string phoneNumber { get; set; }

            public string name { get; set; }
        }

        /// <summary>
        /// Reply of the two-element phone check. success must be true for the reply to count as
        /// usable.
        /// </summary>
        public class PhoneInfoTwoResponse
        {
            public string code { get; set; }
            public string msg { get; set; }

            /// <summary>
            /// Defaults to false, so a reply that omits success is treated as unsuccessful by
            /// IsNull.
            /// </summary>
            public bool success { get; set; } = false;

            /// <summary>
            /// A public field, not a property. Newtonsoft.Json still reads and writes public
            /// fields. It starts as a new instance, so it is null only if the JSON sets it to null
            /// explicitly.
            /// </summary>
            public PhoneInfoData_Result data = new PhoneInfoData_Result();

            /// <summary>
            /// Checks in order: empty code, then success false, then missing data. A freshly
            /// constructed instance has a null code that passes the first test, but success false
            /// still makes it empty.
            /// </summary>
            public bool IsNull
            {
                get
                {
                    if (code == "")
                        return true;
                    if (!success)
                        return true;
                    if (data == null)
                        return true;
                    return false;
                }
            }
        }

        /// <summary>
        /// 0 参数错误 平台实名注册认证：姓名不为空!
        /// 1 姓名格式不对！
        /// 2 运营商实名中存在该号码，但状态为非正常，请检查号码！
        /// 3 运营商实名中未查找到该号码的信息！
        /// 4 平台实名认证：身份证号不正确！
        /// 5 平台实名认证：名字长度不对！
        /// 6 运营商实名认证不通过：姓名与该号码不匹配！
        /// 7 平台实名认证：无匹配数据！
        /// 8 参数错误 手机号不为空！
        /// 9 平台实名认证：数据库处理错误！
        /// 10 平台实名注册认证：该号码已被认证！
        /// 11 平台实名认证：该号码无法认证！
        /// 12 平台实名认证：网络请求错误！
        /// 13 平台实名认证：认证方返回数据错误！
        /// 14 认证方请求达到限制，请稍后重试！
        /// 15 认证方服务器错误，请至官方公告查询其服务状态！
        /// 16 平台实名认证（API接口）：参数错误！
        /// 17 平台实名认证：号码没有被认证！
        /// 18 查询失败！可能是去高院登记查询功能繁忙，请稍后再试
        /// </summary>
        public class PhoneInfoData_Result
        {
            /// <summary>
            /// Order number and fee details for the phone check. The meaning of the numeric outcome
            /// lives in result, described in the table above.
            /// </summary>
            public string order_no { get; set; }

            /// <summary>
            /// Defaults to "", so a missing result reads as an empty string, not null.
            /// </summary>
            public string result { get; set; } = "";

            public string fee { get; set; }
        }
        #endregion

        #region 发票识别

        /// <summary>
        /// Invoice OCR input. Which of the image, PDF and page fields are used depends on type, as
        /// the field notes describe.
        /// </summary>
        public class InvoiceOCRRequest
        {
            /// <summary>
            /// 图片base64编码     type为Invoice时使用
            /// </summary>
            public string base64 { get; set; }

            /// <summary>
            /// pdf流base64        type为Invoice时使用
            /// </summary>
            public string pdfBase64 { get; set; }

            /// <summary>
            /// pdf当前页码         type为Invoice时使用
            /// </summary>
            public string pdfFileNum { get; set; }

            /// <summary>
            /// 识别类型
            /// Invoice 单张增值税发票（pdf或图片）;list 发票列表信息;pdfOfData 发票数据(pdf发票)
            /// </summary>
            public string type { get; set; }

            /// <summary>
            /// 页面跳转参数  当调用端为app／ios／android／wpa／web时使用
            /// </summary>
            public string urlParam { get; set; }
        }

        /// <summary>
        /// Invoice OCR reply. The defaults make an unfilled reply look like a failure: msg starts
        /// as the failure text and code starts as null.
        /// </summary>
        public class InvoiceOCRResponse
        {
            /// <summary>
            /// 200 成功
            /// </summary>
            public string code { get; set; }

            /// <summary>
            /// 失败
            /// </summary>
            public string msg { get; set; } = "失败";

            /// <summary>
            /// Pre-created, so reading data.invoiceCode on a failed reply yields null instead of
            /// throwing, unless the JSON sets data to null.
            /// </summary>
            public Invoice_Data data { get; set; } = new Invoice_Data();

            /// <summary>
            /// 发票列表采集任务编号，发票列表入云平台后可跟踪查看任务结果
            /// </summary>
            public string taskNo { get; set; }

            /// <summary>
            /// Success requires code to be the exact string "200". Numeric-looking variants such as
            /// "200.0" or " 200" count as failure.
            /// </summary>
            public bool IsSuccess => code == "200";
        }

        /// <summary>
        /// Fields read from one invoice. Header values are single strings or doubles, while
        /// line-item columns are separate lists.
        /// </summary>
        public class Invoice_Data
        {
            /// <summary>
            /// 发票代码
            /// </summary>
            public string invoiceCode { get; set; }

            /// <summary>
            /// 发票号码
            /// </summary>
            public string invoiceNum { get; set; }

            /// <summary>
            /// 购买方名称
            /// </summary>
            public string purchaserName { get; set; }

            public string purchaserRegisterNum { get; set; }

            /// <summary>
            /// 销售方名称
            /// </summary>
            public string sellerName { get; set; }

            public string sellerRegisterNum { get; set; }

            public string purchaserBank { get; set; }

            public string purchaserAddress { get; set; }

            public string sellerBank { get; set; }

            public string sellerAddress { get; set; }

            public string remarks { get; set; }

            public string machineNum { get; set; }

            public string agent { get; set; }

            public string city { get; set; }

            public string province { get; set; }

            public string invoiceCodeConfirm { get; set; }

            public string checkCode { get; set; }

            public string onlinePay { get; set; }

            public string sheetNum { get; set; }

            public string invoiceNumConfirm { get; set; }

            public string invoiceType { get; set; }

            public string noteDrawer { get; set; }

            public string payee { get; set; }

            public string checker { get; set; }

            /// <summary>
            /// 发票密码区
            /// </summary>
            public string password { get; set; }

            /// <summary>
            /// 中文大写
            /// </summary>
            public string amountInWords { get; set; }

            /// <summary>
            /// 小写金额
            /// </summary>
            public double amountInFiguers { get; set; }

            /// <summary>
            /// 合计金额
            /// </summary>
            public double totalAmount { get; set; }

            /// <summary>
            /// 合计税额
            /// </summary>
            public double totalTax { get; set; }
            /// <summary>
            /// The invoice date is kept as raw text. No date parsing is applied.
            /// </summary>
            public string invoiceTypeOrg { get; set; }
            public string invoiceDate { get; set; }

            /// <summary>
            /// Line items come column by column. Each commodity attribute is its own list of
            /// DataItemModel entries, each with a row string and a word string, rather than one
            /// list of line objects.
            /// </summary>
            public List<DataItemModel> commodityName { get; set; }

            public List<DataItemModel> commodityType { get; set; }

            public List<DataItemModel> commodityUnit { get; set; }

            public List<DataItemModel> commodityNum { get; set; }

            public List<DataItemModel> commodityPrice { get; set; }

            public List<DataItemModel> commodityAmount { get; set; }

            public List<DataItemModel> commodityTaxRate { get; set; }

            public List<DataItemModel> commodityTax { get; set; }

            /// <summary>
            /// (机动车发票)
            /// </summary>
            public List<DataItemModel> commodityPlateNum { get; set; }

            public string machineCode { get; set; }

            // 行程信息，只有定额发票该字段才有内容
            public List<DataItemModel> commodityStartDate { get; set; }
            public List<DataItemModel> commodityEndDate { get; set; }
            public List<DataItemModel> commodityVehicleType { get; set; }
        }

        /// <summary>
        /// One recognized cell for a line-item column: the row value and the recognized text, both
        /// as strings.
        /// </summary>
        public class DataItemModel
        {
            public string row { get; set; }
            public string word { get; set; }
        }
        #endregion

        #region 地址解析

        /// <summary>
        /// Input for splitting free text into address parts.
        /// </summary>
        public class AddressParseRequest
        {
            /// <summary>
            /// 待解析地址。必填 
            /// </summary>
            public string address { get; set; }
        }

        /// <summary>
        /// Address-parse reply from one provider. It has a numeric status code and a nested result
        /// whose success flag and data hold the parsed parts.
        /// </summary>
        public class AddressParseTencentResponse
        {
            public string RequestId { get; set; }

            public string msg { get; set; }

            public string CostTime { get; set; }

            /// <summary>
            /// An int, in contrast with the string status codes used by many other replies in this
            /// container.
            /// </summary>
            public int statuscode { get; set; }

            public AddressParseTencentData_Result result { get; set; }
        }

        /// <summary>
        /// success marks whether the parse went through, and data holds the split parts when it
        /// did.
        /// </summary>
        public class AddressParseTencentData_Result
        {
            /// <summary>
            /// true　请求成功
            /// </summary>
            public bool success { get; set; }

            public AddressParseTencentData data { get; set; }
        }

        /// <summary>
        /// The parsed address parts plus any person name and phone found in the text. All fields
        /// are strings.
        /// </summary>
        public class AddressParseTencentData
        {
            public string AddressDetail { get; set; }
            public string Province { get; set; }
            public string City { get; set; }
            public string District { get; set; }
            public string ProvinceCode { get; set; }
            public string CityCode { get; set; }
            public string DivisionZip { get; set; }
            /// <summary>
            /// Binds to the wire name MovileNo exactly as spelled, so renaming this property would
            /// stop it from being filled.
            /// </summary>
            public string MovileNo { get; set; }
            public string PersonName { get; set; }
        }

        /// <summary>
        /// Address-parse reply from a second provider. It splits out province, city, county, town,
        /// detail, person and phone, each with region codes.
        /// </summary>
        public class AddressParseBaiduResponse
        {
            /// <summary>
            /// Every field defaults to "", so parts the service omits read as empty strings and
            /// callers need no null checks.
            /// </summary>
            public string province { get; set; } = "";
            /// <summary>
            /// 族县、地级市
            /// </summary>
            public string city { get; set; } = "";
            public string province_code { get; set; } = "";
            /// <summary>
            /// 请求唯一标识
            /// </summary>
            public string log_id { get; set; } = "";
            public string text { get; set; } = "";
            public string town { get; set; } = "";
            public string phonenum { get; set; } = "";
            public string detail { get; set; } = "";
            public string county { get; set; } = "";
            public string person { get; set; } = "";
            public string town_code { get; set; } = "";
            public string county_code { get; set; } = "";
            public string city_code { get; set; } = "";

            #region 自用字段
            /// <summary>
            /// true　请求成功
            /// </summary>
            public bool isSuccess { get; set; } = false;

            /// <summary>
            /// 原样返回解析到的地址类型
            /// </summary>
            public string msg { get; set; } = "";
            #endregion
        }

        #region 百度API详细字段
        //    请求报文中的地址text完整，没有提升字段，比如"广东省佛山市禅城区xxx",其中111111为phonenum。
        //特性说明
        //支持省/自治区/直辖市/特别行政区地区级，准确率：98%；
        //支持地级市级，准确率：95%；
        //支持族县（区）级，准确率：95%；
        //支持乡镇街道级，准确率：90%；
        //支持村/路/社区级，准确率：80%；
        //支持门牌号，准确率：75%；
        //地址中包含的
        //   Rs（省，省级别）；
        //   R（市，地市级别）；
        //   Q（区，族县区级别）；
        //   J（乡镇，镇，街道办级别）；
        //   C（社区，村，路级别）；
        //addr（地址，具体门牌级别），
        //   Per（人名，收货人）、Ph（电话，收货人号码），

        /*
        返回错误码
        Code	    Param	                        Description
        --500	    No text in your request	        请求报文中的no text
        --600	    Failed to access input dependent service	调用的依赖服务失败
        --700	    Bad input param	                input数据不合法，比如对input的utf8格式校验失败
        --222220	Success but Model not ready	    由于AI升级，模型未就绪，稍后请求
        --222221	No name	                        没有检测到姓名
        --222222	No phone_Num	                没有检测到手机号码
        --222223	No address_Info	                没有检测到地址
        --282003	Server Error	                AI处理失败
        --282000	Internal Error	                服务器内部错误
         */
        #endregion
        #endregion

        #region 有道翻译
        public class TranslateRequest
        {
            /// <summary>
            /// Text to translate with source and target language codes, used as the caller supplies
            /// them.
            /// </summary>
            public string text { get; set; }
            public string fromLan { get; set; }
            public string toLan { get; set; }
        }

        /// <summary>
        /// Result shape this program fills itself after a translation call. It carries the
        /// translated text on success, or an error code and message on failure.
        /// </summary>
        public class YoudaoTranslateResult
        {
            public bool IsSuccess { get; set; }
            public string TranslatedText { get; set; }
            public string ErrorMessage { get; set; }
            public string ErrorCode { get; set; }
        }

        /// <summary>
        /// Raw translation reply. errorCode 0 means success, and translation holds one or more
        /// output strings.
        /// </summary>
        public class YoudaoFanyiJson
        {
            /// <summary>
            /// 访问正常时返回0，不正常则返回错误代码
            /// </summary>
            public int errorCode { get; set; }

            /// <summary>
            /// 用户查询的内容
            /// </summary>
            public string query { get; set; }

            /// <summary>
            /// 返回翻译结果，数组
            /// </summary>
            public string[] translation { get; set; }

            /// <summary>
            /// 对于某些简单的单词,会返回更丰富的解释列表
            /// </summary>
            public object basic { get; set; }

            /// <summary>
            /// 网络释义，即网络返回的相关解释，可能存在多个
            /// </summary>
            public object web { get; set; }

            #region 暂时不需求

            /// <summary>
            /// 新词
            /// </summary>
            public object l { get; set; }

            /// <summary>
            /// 词典deeplink
            /// </summary>
            public object dict { get; set; }

            /// <summary>
            /// webdeeplink
            /// </summary>
            public object webdict { get; set; }

            /// <summary>
            /// 翻译文本音频链接，需权限
            /// </summary>
            public object tSpeakUrl { get; set; }

            /// <summary>
            /// 原文文本音频链接，需权限
            /// </summary>
            public object speakUrl { get; set; }

            /// <summary>
            /// 短语翻译链接，需权限
            /// </summary>
            public object returnPhrase { get; set; }
            #endregion

            /// <summary>
            /// true=该对象为空
            /// </summary>
            public bool IsNull
            {
                get
                {
                    // Any nonzero errorCode makes the reply empty, whatever translation holds.
                    if (errorCode != 0) return true;
                    // Even with errorCode 0, a missing or zero-length translation array counts as
                    // empty. For example, errorCode 0 with translation [] returns true.
                    if (translation == null || translation.Length <= 0) return true;
                    return false;
                }
            }
        }

        #endregion

        #region 百度翻译

        /// <summary>
        /// Machine-translation request. JsonProperty maps the readable C# names onto the short wire
        /// names q, from, to and termIds when it is serialized.
        /// </summary>
        public class TranslationMachineRequest
        {
            /// <summary>
            /// Serialized under the key "q", so the outgoing JSON never shows "Query".
            /// </summary>
            [JsonProperty("q")]
            public string Query { get; set; }

            [JsonProperty("from")]
            public string From { get; set; }

            [JsonProperty("to")]
            public string To { get; set; }

            /// <summary>
            /// Sent as a single string under "termIds". Any list format inside it is left to the
            /// caller.
            /// </summary>
            [JsonProperty("termIds")]
            public string TermIds { get; set; }
        }


        /// <summary>
        /// One source and target sentence pair from trans_result.
        /// </summary>
        public class TranslationPair
        {
            /// <summary>
            /// 原文
            /// </summary>
            [JsonProperty("src")]
            public string SourceText { get; set; }

            /// <summary>
            /// 译文
            /// </summary>
            [JsonProperty("dst")]
            public string DestinationText { get; set; }
        }

        /// <summary>
        /// Detected language direction plus the array of translated pairs.
        /// </summary>
        public class TranslationResult
        {
            /// <summary>
            /// 原文语言方向
            /// </summary>
            [JsonProperty("from")]
            public string From { get; set; }

            /// <summary>
            /// 译文语言方向
            /// </summary>
            [JsonProperty("to")]
            public string To { get; set; }

            /// <summary>
            /// An array, so a multi-sentence query comes back as several TranslationPair entries,
            /// one per src/dst pair.
            /// </summary>
            [JsonProperty("trans_result")]
            public TranslationPair[] TransResult { get; set; }
        }

        /// <summary>
        /// Top-level translation reply. It carries either Result or the error_msg and error_code
        /// strings.
        /// </summary>
        public class BaiduTranslationResponse
        {
            [JsonProperty("result")]
            public TranslationResult Result { get; set; }

            [JsonProperty("log_id")]
            public string LogId { get; set; }

            public string error_msg { get; set; }

            public string error_code { get; set; }

            /// <summary>
            /// Only Result being null counts as empty. The error fields are not consulted, and a
            /// Result with an empty TransResult still counts as not empty.
            /// </summary>
            public bool IsNull => Result == null;
        }

        #endregion

        #region 百度文字识别
        /// <summary>
        /// OCR request with raw image bytes. Newtonsoft.Json writes a byte[] as a base64 string if
        /// this object is serialized.
        /// </summary>
        public class BaiduOcrRequest
        {
            /// <summary>
            /// 请求图像。 图像数据大小不超过4M，图像分辨率要求1024 × 1024以下。
            /// 图片需要为二进制的格式
            /// </summary>
            public byte[] image { get; set; } = null;
        }

        /// <summary>
        /// OptOut makes Newtonsoft.Json include every public member unless it is marked JsonIgnore,
        /// so the computed IsNull below is also written out when this object is serialized.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _ocr_result
        {
            /// <summary>
            /// Polling-style reply: result carries progress, a request id and a pointer to the
            /// finished data.
            /// </summary>
            public _result result { get; set; }
            public long log_id { get; set; }

            #region 自用属性
            /// <summary>
            /// Usable only when result exists, ret_code is 3 (recognition complete), and both
            /// result_data and request_id are non-empty. For example, ret_code 2 while still
            /// recognizing makes IsNull true, even with a request_id present.
            /// </summary>
            public bool IsNull => !(result != null && result.ret_code == 3 && !string.IsNullOrEmpty(result.result_data) && !string.IsNullOrEmpty(result.request_id));
            #endregion
        }

        /// <summary>
        /// Job status for a table recognition request. The client polls with request_id until
        /// ret_code reaches the complete state.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _result
        {
            /// <summary>
            /// 响应数据。json字符串。文件地址
            /// </summary>
            public string result_data { get; set; }

            /// <summary>
            /// 完成度。0~100整数
            /// </summary>
            public int persent { get; set; }

            /// <summary>
            /// 本次请求id。通过该request_id可轮询结果。
            /// </summary>
            public string request_id { get; set; }

            /// <summary>
            /// 识别结果
            /// 识别状态  1 等待识别      2 识别中     3 识别完成！       4 表格类型未命中！     5 空白图片
            /// </summary>
            public int ret_code { get; set; }

            /// <summary>
            /// Text message accompanying ret_code. It is not consulted by any check here.
            /// </summary>
            public string ret_msg { get; set; }
        }

        /// <summary>
        /// Parsed table content: the number of tables found and each table's header, footer and
        /// body cells.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _result_data
        {
            /// <summary>
            /// 识别到表格的数量
            /// </summary>
            public int form_num { get; set; }

            /// <summary>
            /// 表格具体内容
            /// </summary>
            public List<_forms> forms { get; set; }

            #region 自用属性
            /// <summary>
            /// Empty when form_num is zero or negative, forms is null, or forms has no entries.
            /// Short-circuiting means a null forms returns true before Any() runs, so it never
            /// throws.
            /// </summary>
            public bool IsNull => !(form_num > 0 && forms != null) || !forms.Any();
            #endregion
        }

        /// <summary>
        /// One recognized table, split into header, footer and body cell lists.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _forms
        {
            /// <summary>
            /// 表格的表头部分
            /// </summary>
            public List<_OneCell> header { get; set; }

            /// <summary>
            /// 表格的表尾部分
            /// </summary>
            public List<_OneCell> footer { get; set; }

            /// <summary>
            /// 表格的内容部分。根据返回结果返回的顺序从左至右、从上至下的
            /// </summary>
            public List<_OneCell> body { get; set; }
        }

        /// <summary>
        /// A single cell. column and row are lists because a merged cell can span several columns
        /// or rows.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _OneCell
        {
            /// <summary>
            /// 列范围。cell在表格中列的范围。一个cell可能占据若干列。
            /// </summary>
            public List<int> column { get; set; }

            /// <summary>
            /// cell识别置信度。
            /// </summary>
            public double probability { get; set; }

            /// <summary>
            /// cell在图片中的位置。
            /// </summary>
            public _OneRect rect { get; set; }

            /// <summary>
            /// 行范围。cell在表格中行的范围。一个cell可能占据若干行。
            /// </summary>
            public List<int> row { get; set; }

            /// <summary>
            /// cell内容文本。
            /// </summary>
            public string word { get; set; }
        }

        /// <summary>
        /// Only the top-left corner of a cell is kept. No width or height is modeled.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _OneRect
        {
            /// <summary>
            /// cell左上点到图像左边缘的水平距离。
            /// </summary>
            public double left { get; set; }

            /// <summary>
            /// cell左上点到图像上边缘的垂直距离
            /// </summary>
            public double top { get; set; }
        }

        /// <summary>
        /// Common error body with a log id, a numeric code and a message. Both ids are longs,
        /// unlike the string codes in other replies here.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class ErrorResult
        {
            /// <summary>
            /// 唯一的log id，用于问题定位
            /// </summary>
            public long log_id { get; set; }

            /// <summary>
            /// 错误码
            /// </summary>
            public long error_code { get; set; }

            /// <summary>
            /// 错误描述信息，帮助理解和解决发生的错误
            /// </summary>
            public string error_msg { get; set; }
        }

        /// <summary>
        /// Plain text OCR reply: a line count and the recognized lines.
        /// </summary>
        [JsonObject(MemberSerialization.OptOut)]
        public class _ocr_result_basic
        {
            public long log_id { get; set; }
            public int words_result_num { get; set; }

            public List<_words> words_result { get; set; }

            #region 自用属性
            /// <summary>
            /// Decided by the count alone. words_result_num 0 gives true even if words_result has
            /// entries, and a positive count gives false even if the list is null.
            /// </summary>
            public bool IsNull => words_result_num <= 0;
            #endregion
        }
        /// <summary>
        /// One recognized text line.
        /// </summary>
        public class _words
        {
            public string words { get; set; }
        }
        #endregion

        #region 阿里地址标准化
        /// <summary>
        /// Common parameters for a signed request to the address standardization service. The fixed
        /// values are get-only, while the key, signature, timestamp and nonce must be set by the
        /// caller before signing.
        /// </summary>
        public class AddressStandardizationCommonRequest
        {
            /// <summary>
            /// Expression-bodied, so the value can't be changed. Newtonsoft.Json writes such
            /// get-only properties when serializing but skips them when deserializing.
            /// </summary>
            public string Format => "json";
            public string Version => "2019-11-18";
            public string AccessKeyId { get; set; } = "";
            public string Signature { get; set; } = "";
            /// <summary>
            /// Names the HMAC-SHA1 signing scheme. The signature itself must be computed elsewhere
            /// and stored in Signature.
            /// </summary>
            public string SignatureMethod => "HMAC-SHA1";
            public string Timestamp { get; set; } = "";
            public string SignatureVersion => "1.0";
            public string SignatureNonce { get; set; } = "";
        }

        /// <summary>
        /// Base for every address standardization operation. Each subclass pins which operation
        /// runs through Action and ServiceCode, while the input text and shared signing fields live
        /// here.
        /// </summary>
        public abstract class AddressStandardizationBaseRequest
        {
            /// <summary>
            /// Subclasses return a constant, so the operation is fixed by the chosen request type
            /// rather than set at runtime.
            /// </summary>
            public abstract string Action { get; }
            public abstract string ServiceCode { get; }

            /// <summary>
            /// Pre-created for each request, so the signing fields can be assigned without a null
            /// check. Each request gets its own instance.
            /// </summary>
            public AddressStandardizationCommonRequest com { get; set; } = new AddressStandardizationCommonRequest();
            public string AppKey { get; set; } = "";

            /// <summary>
            /// 地址需要进行urlencode编码。
            /// </summary>
            public string Text { get; set; }
        }

        /// <summary>
        /// Generic envelope for an address standardization reply. Data holds the operation-specific
        /// payload of type T, and RequestId defaults to "".
        /// </summary>
        public class AddressStandardizationResponse<T> {
            public T Data { get; set; }
            public string RequestId { get; set; } = "";
        }

        /// <summary>
        /// Operation that pulls address segments out of free text. Like every request subclass in
        /// this region, it uses service code "addrp".
        /// </summary>
        public class ExtractAddressRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "ExtractAddress";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Extracted address segments with a status string, the same pattern as the other reply
        /// classes in this region.
        /// </summary>
        public class ExtractAddressResponse
        {
            public List<ExtractAddressResult> location_extract { get; set; }
            public string status { get; set; }
        }

        /// <summary>
        /// One extracted segment. start and end are strings, not ints, so callers must parse them
        /// before using them as offsets.
        /// </summary>
        public class ExtractAddressResult
        {
            /// <summary>
            /// 抽取的地址在text中相对基址0的起始位置（文本中两个字节为长度的单位，即一个汉字的长度为两个字节）
            /// </summary>
            public string start { get; set; }

            /// <summary>
            /// 抽取的地址在text中相对基址0的结束位置（文本中两个字节为长度的单位，即一个汉字的长度为两个字节）
            /// </summary>
            public string end { get; set; }

            /// <summary>
            /// 抽取的地址信息
            /// </summary>
            public string word { get; set; }

            /// <summary>
            /// 地址类型，Province：省，City：市，Region：区，Town：镇，Road：路，Virance：村
            /// </summary>
            public string type { get; set; }
        }

        public class ExtractNameRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "ExtractName";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Names found in the text, in the same segment format as the address extraction.
        /// </summary>
        public class ExtractNameResponse
        {
            public List<ExtractNameResult> person_extract { get; set; }
            public string status { get; set; }
        }

        /// <summary>
        /// One extracted name with its offsets as strings, using the same two-bytes-per-unit rule
        /// as the address segments.
        /// </summary>
        public class ExtractNameResult
        {
            /// <summary>
            /// 抽取的地址在原始字符串中相对基址0的起始位置（原始字符串中两个字节为长度的单位，即一个汉字的长度为两个字节）
            /// </summary>
            public string start { get; set; }
            /// <summary>
            /// 抽取的地址在原始字符串中相对基址0的结束位置（原始字符串中两个字节为长度的单位，即一个汉字的长度为两个字节）
            /// </summary>
            public string end { get; set; }
            /// <summary>
            /// 抽取的姓名信息
            /// </summary>
            public string word { get; set; }
            /// <summary>
            /// 姓名类型, 固定为Name(姓名)
            /// </summary>
            public string type { get; set; }
        }

        public class ExtractPhoneRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "ExtractPhone";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Phone numbers found in the text. Each carries a type that tells landline, mobile and 400
        /// numbers apart.
        /// </summary>
        public class ExtractPhoneResponse
        {
            public List<ExtractPhoneResult> phone_extract { get; set; }
            public string status { get; set; }
        }

        public class ExtractPhoneResult
        {
            /// <summary>
            /// 抽取的号码在原始字符串中相对基址0的起始位置（原始字符串中两个字节为长度的单位，即一个汉字的长度为两个字节）
            /// </summary>
            public string start { get; set; }
            /// <summary>
            /// 抽取的号码在原始字符串中相对基址0的结束位置（原始字符串中两个字节为长度的单位，即一个汉字的长度为两个字节）
            /// </summary>
            public string end { get; set; }
            /// <summary>
            /// 抽取的号码信息
            /// </summary>
            public string word { get; set; }
            /// <summary>
            /// 号码类型, Landline：固定电话，Mobile：手机号，400Global：400电话
            /// </summary>
            public string type { get; set; }
        }

        public class GetAddressDivisionCodeRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "GetAddressDivisionCode";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Region code match for the input address, given as a single object rather than a list.
        /// </summary>
        public class GetAddressDivisionCodeResponse
        {
            public GetAddressDivisionCodeResult division_info { get; set; }
            public string status { get; set; }
        }

        public class GetAddressDivisionCodeResult
        {
            /// <summary>
            /// 国标地区编码，精确到市级
            /// </summary>
            public string divcode { get; set; }
            /// <summary>
            /// 匹配的地区全称
            /// </summary>
            public string division_name { get; set; }
        }

        public class GetZipcodeRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "GetZipcode";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Postal code for the input address, returned as a plain string.
        /// </summary>
        public class GetZipcodeResponse
        {
            public string zipcode { get; set; }
            public string status { get; set; }
        }

        /// <summary>
        /// Operation that returns the address broken into its structure. The reply carries that
        /// structure as one string.
        /// </summary>
        public class StructureAddressRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "StructureAddress";
            public override string ServiceCode => "addrp";
        }

        public class StructureAddressResponse
        {
            public string structure { get; set; }
            public string status { get; set; }
        }

        public class CorrectAddressRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "CorrectAddress";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Corrected forms of the input address. The service may return several candidates.
        /// </summary>
        public class CorrectAddressResponse
        {
            /// <summary>
            /// A list of strings, so callers choose which candidate to use. Nothing here ranks
            /// them.
            /// </summary>
            public List<string> address_correct { get; set; }
            public string status { get; set; }
        }

        public class CompleteAddressRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "CompleteAddress";
            public override string ServiceCode => "addrp";
        }

        public class CompleteAddressResponse
        {
            public string complete { get; set; }
            public string status { get; set; }
        }

        public class StreetStdRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "StreetStd";
            public override string ServiceCode => "addrp";
        }

        public class StreetStdResponse
        {
            public string street_std { get; set; }
            public string status { get; set; }
        }

        public class AddressAssessmentRequest : AddressStandardizationBaseRequest
        {
            public override string Action => "AddressAssessment";
            public override string ServiceCode => "addrp";
        }

        /// <summary>
        /// Quality assessment of the input address: an error code with a list of error
        /// descriptions.
        /// </summary>
        public class AddressAssessmentResponse
        {
            public AddressAssessmentResult address_assessment { get; set; }
            public string status { get; set; }
        }

        public class AddressAssessmentResult
        {
            /// <summary>
            /// Kept as a string. The meaning of its values is not modeled here.
            /// </summary>
            public string error_code { get; set; }
            public List<string> error_content { get; set; }
        }
        #endregion

        #region 百宝箱模块
        /// <summary>
        /// One downloadable item in the item catalogue: name, keyword filter, image, download
        /// count, price, VIP flag and file location.
        /// </summary>
        public class Treasure
        {
            /// <summary>
            /// 项目Id
            /// </summary>
            public int Id { get; set; }

            /// <summary>
            /// 项目名称
            /// </summary>
            public string TName { get; set; }

            /// <summary>
            /// 项目关键词过滤
            /// </summary>
            public string ProKey { get; set; }

            /// <summary>
            /// 项目图片
            /// </summary>
            public string ImgPath { get; set; }

            /// <summary>
            /// 下载次数
            /// </summary>
            public int DCount { get; set; }

            /// <summary>
            /// 项目价格
            /// </summary>
            public double Gold { get; set; }

            /// <summary>
            /// 是否vip专享
            /// </summary>
            public bool NeedVip { get; set; }

            /// <summary>
            /// 添加时间
            /// </summary>
            public string AddTime { get; set; } = "";

            /// <summary>
            /// 项目地址
            /// </summary>
            public string FilePath { get; set; } = "";

            /// <summary>
            /// 添加人
            /// </summary>
            public string UserName { get; set; }

            /// <summary>
            /// 应用简介
            /// </summary>
            public string Info { get; set; } = "";

            /// <summary>
            /// 类型
            /// </summary>
            public string TType { get; set; }
        }

        /// <summary>
        /// List reply for the catalogue. Success tells whether Data holds items, and Error holds
        /// the message otherwise.
        /// </summary>
        public class TreasuresListResponse
        {
            public bool Success { get; set; }
            public List<Treasure> Data { get; set; }
            public string Error { get; set; }
        }

        /// <summary>
        /// Selects a single catalogue item by its Id.
        /// </summary>
        public class TreasureRequest
        {
            public int Id { get; set; }
        }
        #endregion
    }
}
