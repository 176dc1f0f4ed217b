using Microsoft.VisualBasic;
using System;
using System.Collections;
using System.Collections.Generic;
using Microsoft.Office.Interop.Excel;
using System.Windows.Forms;
using System.Drawing.Text;
using System.ComponentModel;
using VelnoMex.Constant;


namespace VelnoMex.Utils
{
    /// <summary>
    /// Static helpers for the Excel status bar, message boxes, fonts and enum binding, all working
    /// through GLB.xlApp.
    /// </summary>
    public sealed class CommHelper
    {
        /// <summary>
        /// 在Excel状态栏显示状态
        /// </summary>
        /// <param name="v"></param>
        public static void ShowState(string v)
        {
            // Does nothing when no Excel application is attached.
            if (GLB.xlApp != null)
                GLB.xlApp.StatusBar = v;
        }

        /// <summary>
        /// 在Excel的状态栏显示消息
        /// </summary>
        /// <param name="showStr">要显示的消息</param>
        /// <param name="showTime">显示的时间，单位秒</param>
        public static void StatusBaxShow(string showStr, int showTime = 5)
        {
            // Unlike ShowState, this expects GLB.xlApp to be set; showTime is not used, so the
            // text stays until it is replaced.
            Microsoft.Office.Interop.Excel.Application appTmp
                = GLB.xlApp;
            appTmp.DisplayStatusBar = true;
            // Two hundred leading spaces push the message toward the right of the status bar.
            appTmp.StatusBar = Strings.Space(200) + showStr;
            appTmp = null;
        }

        /// <summary>
        /// 弹出显示消息框
        /// </summary>
        /// <param name="prompt"></param>
        /// <param name="buttons"></param>
        /// <param name="title"></param>
        /// <returns></returns>
        public static MsgBoxResult MSGTT(string prompt, MsgBoxStyle buttons = MsgBoxStyle.OkOnly, string title = "数据助手")
        {
            return Interaction.MsgBox(prompt, buttons, title);
        }

        /// <summary>
        /// 加载系统字体
        /// </summary>
        /// <param name="cbFont"></param>
        public static void LoadSystemFont(ComboBox cbFont)
        {
            cbFont.Items.Clear();
            InstalledFontCollection ifc = new InstalledFontCollection();
            foreach (System.Drawing.FontFamily ff in ifc.Families)
            {
                cbFont.Items.Add(ff.Name);
            }
        }

        /// <summary>
        /// 检查是否存在此系统字体
        /// </summary>
        /// <param name="name"></param>
        /// <returns></returns>
        public static bool SystemCheckFont(string name)
        {
            InstalledFontCollection ifc = new InstalledFontCollection();
            foreach (System.Drawing.FontFamily ff in ifc.Families)
            {
                
                if (name == ff.Name)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// 获得枚举的描述信息
        /// </summary>
        /// <param name="e"></param>
        /// <returns></returns>
        public static string GetEnumDescription(Enum e)
        {
            // Looks up the enum's field by name; a value with no named member, such as a combined
            // flag value, gives a null field here, and its plain text is returned.
            System.Reflection.FieldInfo fi = e.GetType().GetField(e.ToString());
            if (fi == null)
                return e.ToString();
            DescriptionAttribute[] attributes
                = (DescriptionAttribute[])
                fi.GetCustomAttributes(typeof(DescriptionAttribute), false);
            // Falls back to the member name when there is no Description attribute.
            if (attributes.Length > 0)
                return attributes[0].Description;
            else
                return e.ToString();
        }

        /// <summary>
        /// 获得枚举描述对列
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static IList EnumToList(Type type)
        {
            if (type == null)
                throw new ArgumentNullException("type");

            // Only enum types are accepted, because each value is cast to Enum below.
            if (!type.IsEnum)
                throw new ArgumentException("Type provide");

            ArrayList list = new ArrayList();
            Array enumValues = Enum.GetValues(type);


            foreach (Enum value in enumValues)
            {
                // Each entry pairs the value with its text, which BindEnumToComboBox reads through
                // the Key and Value properties.
                list.Add(new KeyValuePair<Enum, string>(value, GetEnumDescription(value)));
            }
            return list;
        }

        /// <summary>
        /// 把枚举绑定到combobbox 下拉列表的选择中
        /// </summary>
        /// <param name="cb"></param>
        /// <param name="t"></param>
        public static void BindEnumToComboBox(ComboBox cb, Type t)
        {
            IList list = EnumToList(t);
            // Members must be set before DataSource so the binding picks them up.
            cb.DisplayMember = "Value";
            cb.ValueMember = "Key";
            cb.DataSource = list;
        }

        /// <summary>
        /// 验证是否为整数
        /// </summary>
        /// <param name="num"></param>
        /// <returns></returns>
        public static bool IsIntNum(object num)
        {
            Int32 i;
            // Only values whose text fits in Int32 pass; a null num throws here.
            if (Int32.TryParse(num.ToString(), out i))
                return true;
            return false;
        }
    }
}
