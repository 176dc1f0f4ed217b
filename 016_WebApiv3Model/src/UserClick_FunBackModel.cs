/*
 * A flat record pairing one button click by a user with the text that came back from it, plus when
 * the click happened and when the record was added. The properties are plain pass-throughs with no
 * validation.
 */
using System;

namespace WebApi.v3.Model
{
    /// <summary>
    /// 用户功能新增修改结果输出
    /// </summary>
    public class UserClick_FunBackModel
    {
        private string keyId;
        /// <summary>
        /// 标识列
        /// </summary>
        public string KeyId
        {
            get { return keyId; }
            set { keyId = value; }
        }

        private string userName;
        public string UserName
        {
            get { return userName; }
            set { userName = value; }
        }

        /// <summary>
        /// ClickTime and AddTime are independent DateTime values; each reads as DateTime.MinValue
        /// if never set.
        /// </summary>
        private DateTime clickTime;
        public DateTime ClickTime
        {
            get { return clickTime; }
            set { clickTime = value; }
        }

        /// <summary>
        /// BtnId has the same name and type as in UserClick_FunActModel.
        /// </summary>
        private string btnId;
        public string BtnId
        {
            get { return btnId; }
            set { btnId = value; }
        }

        /// <summary>
        /// The returned text is stored as one string with no structure imposed here.
        /// </summary>
        private string backInfo;
        public string BackInfo
        {
            get { return backInfo; }
            set { backInfo = value; }
        }

        private DateTime addTime;
        public DateTime AddTime
        {
            get { return addTime; }
            set { addTime = value; }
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
