/*
 * Routes ribbon control callbacks, keyed by control id, to the add-in's AI features. Main forwards
 * each host callback here with the callback name dropped, so the control id alone picks the
 * action. A click either opens a new modeless form or hands off to a manager class. The chat
 * toggle's state is read from and written to AILKEMag, and icons come from embedded resources. Ids
 * the switches do not list fall through to defaults: no action, not pressed, or the generic add
 * icon.
 */
using VelnoMex.AITool.AIChat;
using VelnoMex.AITool.AIGenFormula;
using VelnoMex.AITool.Par_AICustomerSupport;
using VelnoMex.AITool.Part_Analysis;
using VelnoMex.AITool.Part_AIText;
using VelnoMex.AITool.Part_FormulaGuide;
using VelnoMex.Component;
using Microsoft.Office.Core;
using System.Drawing;
using System.Windows.Forms;

namespace VelnoMex.AITool
{
    /// <summary>
    /// All members are static and the class holds no state of its own, so every result depends only
    /// on the control id and on the managers it calls.
    /// </summary>
    public class CallBack
    {
        /// <summary>
        /// Handles plain button clicks. Each case builds a fresh form and calls Show, so clicking
        /// the same button twice opens two independent non-modal windows rather than reusing one.
        /// </summary>
        public static void Btn_Action(IRibbonControl control)
        {
            // Gate checked before any dispatch: when it reports false the click is dropped
            // silently and no form or manager is touched.
            if (!CheckXlPre.CheckIsAllowed())
                return;

            // An id with no matching case, such as btn_AI_GenChart, falls out of the switch and
            // nothing happens.
            switch (control.Id)
            {
                case "btn_AIFormula_ExtractText"://批量提取文本
                    // Ids with the btn_AIFormula_ prefix open the Part_FormulaGuide variant of a
                    // feature, while the matching btn_AI_ id opens the Part_AIText form; this case
                    // and the next carry the same label comment but open different forms.
                    var form4 = new Part_FormulaGuide.AI_TextExtract_Guide_Form();
                    form4.Show();

                    break;
                case "btn_AI_ExtractText"://批量提取文本
                    Form form_0 = new Part_AIText.AI_TextExtract_Form();
                    form_0.Show();
                    break;

                case "btn_AI_Translate"://批量翻译
                    Form form_1 = new Part_AIText.AI_TextTranslate_Form();
                    form_1.Show();

                    break;
                case "btn_AI_GenData"://文本生成
                    Form form_2 = new Part_AIText.AI_TextGen_Form();
                    form_2.Show();
                    
                    break;
                case "btn_AI_Ask"://逐行提问
                    Form form_3 = new Part_AIText.AI_TextAsk_Form();
                    form_3.Show();

                    break;
                case "btn_AI_Split"://批量分类
                    Form form_4 = new Part_AIText.AI_TextSplit_Form();
                    form_4.Show();
                    
                    break;
                case "btn_AI_Choice"://文本选择
                    Form form_5 = new Part_AIText.AI_TextChoice_Form();
                    form_5.Show();
                    
                    break;
                case "btn_AI_SimilarText":
                    Form form_7 = new Part_AIText.AI_TextSimilar_Form();
                    form_7.Show();

                    break;

                case "btn_AI_CommonPhrase":
                    Form form_1007 = new Part_AIText.CommonPhrasesDemo_Form();
                    form_1007.Show();
                    break;

                case "btn_AIFormula_Translate":
                    var form2 = new Part_FormulaGuide.AI_TextTranslate_Guide_Form();
                    form2.Show();
                    break;
                case "btn_AIFormula_Ask":
                    var form3 = new Part_FormulaGuide.AI_TextAsk_Guide_Form();
                    form3.Show();
                    break;
                case "btn_AIFormula_GenData":
                    var form5 = new Part_FormulaGuide.AI_TextGen_Guide_Form();
                    form5.Show();
                    break;
                case "btn_AIFormula_Split":
                    var form6 = new Part_FormulaGuide.AI_TextSplit_Guide_Form();
                    form6.Show();
                    break;
                case "btn_AIFormula_Choice":
                    var form7 = new Part_FormulaGuide.AI_TextChoice_Guide_Form();
                    form7.Show();
                    break;

                //问答聊天
                case "btn_AI_DeepSeek":
                    // Chat buttons open no form here; each passes its AIChatModelType value to
                    // AIChatMag.ShowModel, and that enum value is the only difference between the
                    // six cases.
                    AIChatMag.ShowModel(AIChatModelType.DeepSeek);
                    break;
                case "btn_AI_TongYi":
                    AIChatMag.ShowModel(AIChatModelType.TongYiQianWen);
                    break;
                case "btn_AI_ChartDouBao":
                    AIChatMag.ShowModel(AIChatModelType.DouBao);
                    break;
                case "btn_AI_ChartYuanBao":
                    AIChatMag.ShowModel(AIChatModelType.YuanBao);
                    break;
                case "btn_AI_ChartKimi":
                    AIChatMag.ShowModel(AIChatModelType.Kimi);
                    break;
                case "btn_AI_ChartMiTa":
                    AIChatMag.ShowModel(AIChatModelType.MiTa);
                    break;

                //公式生成器
                case "btn_AI_GenFormula":
                    // Passes a fixed true, unlike the toggle handler below, which forwards the
                    // ribbon's actual pressed state to its Click call.
                    AIAssistantMag.Click(true);
                    break;

                case "btn_AIAnalsis_Command":
                    var form8 =new Part_Analysis.AI_Command_Form();
                    form8.Show();
                    break;
                case "btn_AI_SheetAnalsis":
                    Form form9 = new Part_Analysis.AI_SheetAnalsis_Form();
                    form9.Show();
                    break;

                case "btn_AI_Charts":
                    var form10 = new Part_Analysis.AI_ChartReport_Form();
                    form10.Show();
                    break;

                case "btn_AI_CustomerService":
                    AICustomerSupportMag.Click(true);
                    break;
            }
        }

        //这是按钮的初始状态
        public static bool GetPressed_Action(IRibbonControl control)
        {
            // Stays false for every id other than tglBtn_AIChat, so all other controls report as
            // not pressed.
            bool pressed_Result = false;

            switch (control.Id)
            {
                case "tglBtn_AIChat":
                    // The dock position config call runs before RetPressed on every query for this
                    // id, so the pressed value is read only after that setup step.
                    AILKEMag.SetDockPositionConfig();

                    pressed_Result = AILKEMag.RetPressed();
                    break;
            }

            return pressed_Result;
        }
        /// <summary>
        /// Only tglBtn_AIChat reacts; the new pressed value from the ribbon is passed through
        /// unchanged, and any other toggle id is ignored.
        /// </summary>
        public static void TglBtn_Action(IRibbonControl control, bool pressed)
        {
            if (control.Id == "tglBtn_AIChat")
                AILKEMag.Click(pressed);
        }


        /// <summary>
        /// Returns an embedded resource bitmap per id. Ids not listed, for example btn_AI_Split or
        /// btn_AI_ChartKimi, fall to the default and share the add icon, and the three "more" menus
        /// all map to the same more bitmap.
        /// </summary>
        public static Bitmap GetImage_Action(IRibbonControl control)
        {
            switch (control.Id)
            {
                case "tglBtn_AIChat":
                    return Properties.Resources.AI_32px;

                case "btn_AI_DeepSeek":
                    return Properties.Resources.DeepSeek;
                case "btn_AI_TongYi":
                    return Properties.Resources.Tongyi_Qianwen;

                case "btn_AI_ExtractText":
                    return Properties.Resources.Extract_Text;
                case "btn_AI_Translate":
                    return Properties.Resources.AI_Translation;
                case "btn_AI_Ask":
                    return Properties.Resources.AI_Ask;
                case "btn_AI_GenData":
                    return Properties.Resources.Generate_Data;
                case "btn_AI_GenChart":
                    return Properties.Resources.Generate_Charts;
                case "btn_AI_UnderstandPic":
                    return Properties.Resources.Image_Analysis;
                case "btn_AI_PicToTable":
                    return Properties.Resources.Image_to_Table;
                case "btn_AI_GenPic":
                    return Properties.Resources.Generate_Images;
                case "btn_AI_SpeechRecognition":
                    return Properties.Resources.Speech_Recognition;
                case "btn_AI_Speak":
                    return Properties.Resources.AI_Read_Aloud;


                case "btn_AI_GenFormula":
                    return Properties.Resources.Generate_Formula;
                case "btn_AI_PharseFormula":
                    return Properties.Resources.Analytical_Formula;
                case "menu_AIFormula":
                    return Properties.Resources.AI_Formula;

                case "btn_AIAnalsis_Command":
                    return Properties.Resources.AI_Command;
                case "btn_AI_SheetAnalsis":
                    return Properties.Resources.Worksheet_Analysis;

                case "btn_AI_Charts":
                    return Properties.Resources.Image_Text_Report;

                case "menu_AIMoreChart":
                    return Properties.Resources.more;


                case "menu_AIGenTextMore":
                    return Properties.Resources.more;
                case "menu_AIMoreMedia":
                    return Properties.Resources.more;
                default:
                    return Properties.Resources.add;
            }
        }


        /// <summary>
        /// Always returns true, so every control wired to this callback is shown whatever its id.
        /// </summary>
        public static bool GetVisible_Action(IRibbonControl control)
        {
            return true;
        }
    }
}
