/*
 * Plain record of one launch of the tool by a user: operating-system and machine details,
 * office-software details, tool version, add-ins, membership info and two timestamps. Every
 * property passes straight through to a private field with no validation, so any value, null
 * included, is kept as given.
 */
using System;

namespace WebApi.v3.Model
{
    /// <summary>
    /// 用户开启工具记录
    /// </summary>
    public class UserClickModel
    {
        /// <summary>
        /// Nothing in this class generates or checks the identifier, so the caller must assign it.
        /// </summary>
        private string keyId;
        public string KeyId
        {
            get { return keyId; }
            set { keyId = value; }
        }

        private string userName;
        /// <summary>
        /// 用户ID
        /// </summary>
        public string UserName
        {
            get { return userName; }
            set { userName = value; }
        }

        private string os;
        /// <summary>
        /// 操作系统
        /// </summary>
        public string Os
        {
            get { return os; }
            set { os = value; }
        }

        /// <summary>
        /// The bit width is kept as text rather than a number, so whatever string the caller
        /// supplies is stored unchanged.
        /// </summary>
        private string osBits;
        /// <summary>
        /// 操作系统位数
        /// </summary>
        public string OsBits
        {
            get { return osBits; }
            set { osBits = value; }
        }

        private string osLan;
        /// <summary>
        /// 系统语言
        /// </summary>
        public string OsLan
        {
            get { return osLan; }
            set { osLan = value; }
        }

        private string machineName;
        /// <summary>
        /// 电脑名称
        /// </summary>
        public string MachineName
        {
            get { return machineName; }
            set { machineName = value; }
        }

        private string formsSofteare;
        /// <summary>
        /// 办公软件名称
        /// </summary>
        public string FormsSofteare
        {
            get { return formsSofteare; }
            set { formsSofteare = value; }
        }

        private string formsLan;
        /// <summary>
        /// 办公软件语言
        /// </summary>
        public string FormsLan
        {
            get { return formsLan; }
            set { formsLan = value; }
        }

        /// <summary>
        /// Like OsBits, this is stored as free text, and no 32 or 64 value is enforced.
        /// </summary>
        private string formBits;
        /// <summary>
        /// 办公软件是32位还是64位
        /// </summary>
        public string FormBits
        {
            get { return formBits; }
            set { formBits = value; }
        }

        private string toolBoxVersion;
        /// <summary>
        /// 工具版本
        /// </summary>
        public string ToolBoxVersion
        {
            get { return toolBoxVersion; }
            set { toolBoxVersion = value; }
        }

        /// <summary>
        /// The whole add-in list lives in one string; any separator between entries is left to
        /// whoever writes and reads it.
        /// </summary>
        private string addinList;
        /// <summary>
        /// 用户的加载项列表
        /// </summary>
        public string AddinList
        {
            get { return addinList; }
            set { addinList = value; }
        }

        private string vipInfo;
        /// <summary>
        /// 会员信息
        /// </summary>
        public string VipInfo
        {
            get { return vipInfo; }
            set { vipInfo = value; }
        }

        /// <summary>
        /// Because this is a DateTime value, it reads as DateTime.MinValue when never set, and its
        /// Kind is not fixed here, so both local and UTC values are accepted.
        /// </summary>
        private DateTime formsLanchTime;
        /// <summary>
        /// 办公软件启动时间
        /// </summary>
        public DateTime FormsLanchTime
        {
            get { return formsLanchTime; }
            set { formsLanchTime = value; }
        }

        /// <summary>
        /// Set independently of FormsLanchTime and defaulting the same way, so nothing ties the two
        /// timestamps together.
        /// </summary>
        private DateTime addTime;
        /// <summary>
        /// 记录增加时间
        /// </summary>
        public DateTime AddTime
        {
            get { return addTime; }
            set { addTime = value; }
        }

        /// <summary>
        /// Free text with no format rules; it stays null unless assigned.
        /// </summary>
        private string remark;
        public string Remark
        {
            get { return remark; }
            set { remark = value; }
        }
    }
}
