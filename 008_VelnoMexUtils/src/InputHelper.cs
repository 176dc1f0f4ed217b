/*
 * Asks the user for a value through Excel's InputBox on the shared application GLB.xlApp: the two
 * InputInt overloads read an integer and InputText reads text. Each returns false when the user
 * cancels, and writes its ref argument only right before returning true.
 */
using VelnoMex.Constant;
using System.Reflection;

namespace VelnoMex.Utils
{
    public class InputHelper
    {
        public InputHelper()
        {
        }

        /// <summary>
        /// 自己写的InputBox
        /// </summary>
        /// <param name="input"></param>
        /// <param name="prompt"></param>
        /// <param name="title"></param>
        /// <param name="msgBoxErrText"></param>
        /// <param name="minNum"></param>
        /// <param name="maxNum"></param>
        /// <returns></returns>
        public static bool InputInt(ref int input, string prompt, string title, string msgBoxErrText = "请输入大于0的整数", int minNum = 1, int maxNum = 9999)
        {
            
            bool result = false;

            // The final argument is the InputBox Type, where 1 asks Excel for a number; cancelling
            // returns the Boolean false instead of a value.
            object a1 = GLB.xlApp.InputBox(prompt, title,
                    Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, 1);
            //点的取消
            if (a1.GetType().Name == typeof(bool).Name)
            {
                if ((bool)a1 == false)
                    return result;
            }
            string strInput = a1.ToString();
            if (string.IsNullOrEmpty(strInput))
                return result;
            // Non-integer or out-of-range input, such as 0 or 2.5 with the default range 1 to
            // 9999, shows msgBoxErrText and leaves input unchanged.
            if (!IsInt(strInput,minNum,maxNum))
            {
                CommHelper.MSGTT(msgBoxErrText);
                return result;
            }
            input = int.Parse(strInput);
            result = true;
            return result;
        }

        /// <summary>
        /// 自己写的InputBox
        /// </summary>
        /// <param name="input"></param>
        /// <param name="prompt"></param>
        /// <param name="title"></param>
        /// <returns></returns>
        public static bool InputInt(ref int input, string prompt, string title)
        {
            // A call with only these three arguments binds to this overload, not to the one with
            // defaults, so any int is accepted with no range check and no error message.
            object a1 = GLB.xlApp.InputBox(prompt, title,
                    Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, 1);
            //点的取消
            if (a1.GetType().Name == typeof(bool).Name)
            {
                if ((bool)a1 == false)
                    return false;
            }
            string strInput = a1.ToString();
            if (string.IsNullOrEmpty(strInput))
                return false;
            int i = 0;
            if (!int.TryParse(strInput, out i))
                return false;
            input = i;
            return true;
        }

        public static bool InputText(ref string input, string prompt, string title)
        {
            // Type 2 asks for text; an empty entry still returns true and sets input to "".
            object a1 = GLB.xlApp.InputBox(prompt, title,
                    Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, 2);
            if (a1.GetType().Name == typeof(bool).Name)
            {
                if ((bool)a1 == false)
                    return false;
            }
            if (a1 == null)
                input = "";
            else
                input = a1.ToString();
            return true;
        }

        /// <summary>
        /// 判断是整数 和范围
        /// </summary>
        /// <param name="str"></param>
        /// <param name="minV"></param>
        /// <param name="MaxV"></param>
        /// <returns></returns>
        static bool IsInt(string str, int minV, int MaxV)
        {
            if (string.IsNullOrEmpty(str))
                return false;
            int i = 0;
            if (!int.TryParse(str, out i))
                return false;
            // Both bounds are inclusive.
            if (i < minV || i > MaxV)
                return false;
            return true;
        }
    }
}
