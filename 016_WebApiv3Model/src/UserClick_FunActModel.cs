/*
 * Records one use of a function button: the user, the button, form and tab, when it was opened,
 * closed and confirmed, whether it led to a purchase, and a completion time in seconds. All
 * properties pass straight through to private fields with no checks or derived values.
 */
using System;

namespace WebApi.v3.Model
{
    public class UserClick_FunActModel
    {
        private string keyId;
        public string KeyId
        {
            get { return keyId; }
            set { keyId = value; }
        }

        private string userName;
        /// <summary>
        /// 用户名
        /// </summary>
        public string UserName
        {
            get { return userName; }
            set { userName = value; }
        }

        /// <summary>
        /// The open, close and confirm times each read as DateTime.MinValue if unset, and no order
        /// among them is enforced.
        /// </summary>
        private DateTime openTime;
        /// <summary>
        /// 按键打开时间
        /// </summary>
        public DateTime OpenTime
        {
            get { return openTime; }
            set { openTime = value; }
        }

        private DateTime closeTime;
        /// <summary>
        /// 按键关闭时间
        /// </summary>
        public DateTime CloseTime
        {
            get { return closeTime; }
            set { closeTime = value; }
        }

        private DateTime confirmTime;
        /// <summary>
        /// 结果输出时间
        /// </summary>
        public DateTime ConfirmTime
        {
            get { return confirmTime; }
            set { confirmTime = value; }
        }

        /// <summary>
        /// A bool defaults to false, so a record where this is never set reads as having caused no
        /// purchase.
        /// </summary>
        private bool isCauseBuy;
        /// <summary>
        /// 是否引起购买行为
        /// </summary>
        public bool IsCauseBuy
        {
            get { return isCauseBuy; }
            set { isCauseBuy = value; }
        }

        private string btnId;
        /// <summary>
        /// BtnId
        /// </summary>
        public string BtnId
        {
            get { return btnId; }
            set { btnId = value; }
        }

        private string formName;
        /// <summary>
        /// FormName
        /// </summary>
        public string FormName
        {
            get { return formName; }
            set { formName = value; }
        }

        private string tabText;
        /// <summary>
        /// 选项卡
        /// </summary>
        public string TabText
        {
            get { return tabText; }
            set { tabText = value; }
        }

        /// <summary>
        /// Stored as given and never computed from OpenTime, CloseTime or ConfirmTime, so it can
        /// disagree with them. For example, 2.5 stays 2.5 whatever the timestamps say.
        /// </summary>
        private double dataCompleteSeconds;
        /// <summary>
        /// 从选择图表类型到生成图表的时间
        /// </summary>
        public double DataCompleteSeconds
        {
            get { return dataCompleteSeconds; }
            set { dataCompleteSeconds = value; }
        }

        private string remark;
        /// <summary>
        /// 备注
        /// </summary>
        public string Remark
        {
            get { return remark; }
            set { remark = value; }
        }
    }
}
