// The plug-in's images (ribbon icons and pane buttons), read from Properties/Resources.resx.
namespace VelnoMex.AITool.Properties
{
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("VelnoMex.AITool.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        internal static global::System.Drawing.Bitmap AI_32px => (global::System.Drawing.Bitmap)ResourceManager.GetObject("AI_32px", Culture);

        internal static global::System.Drawing.Bitmap AI_Ask => (global::System.Drawing.Bitmap)ResourceManager.GetObject("AI_Ask", Culture);

        internal static global::System.Drawing.Bitmap AI_Command => (global::System.Drawing.Bitmap)ResourceManager.GetObject("AI_Command", Culture);

        internal static global::System.Drawing.Bitmap AI_Formula => (global::System.Drawing.Bitmap)ResourceManager.GetObject("AI_Formula", Culture);

        internal static global::System.Drawing.Bitmap AI_Read_Aloud => (global::System.Drawing.Bitmap)ResourceManager.GetObject("AI_Read_Aloud", Culture);

        internal static global::System.Drawing.Bitmap AI_Translation => (global::System.Drawing.Bitmap)ResourceManager.GetObject("AI_Translation", Culture);

        internal static global::System.Drawing.Bitmap Analytical_Formula => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Analytical_Formula", Culture);

        internal static global::System.Drawing.Bitmap DeepSeek => (global::System.Drawing.Bitmap)ResourceManager.GetObject("DeepSeek", Culture);

        internal static global::System.Drawing.Bitmap Extract_Text => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Extract_Text", Culture);

        internal static global::System.Drawing.Bitmap Generate_Charts => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Generate_Charts", Culture);

        internal static global::System.Drawing.Bitmap Generate_Data => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Generate_Data", Culture);

        internal static global::System.Drawing.Bitmap Generate_Formula => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Generate_Formula", Culture);

        internal static global::System.Drawing.Bitmap Generate_Images => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Generate_Images", Culture);

        internal static global::System.Drawing.Bitmap Image_Analysis => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Image_Analysis", Culture);

        internal static global::System.Drawing.Bitmap Image_Text_Report => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Image_Text_Report", Culture);

        internal static global::System.Drawing.Bitmap Image_to_Table => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Image_to_Table", Culture);

        internal static global::System.Drawing.Bitmap Speech_Recognition => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Speech_Recognition", Culture);

        internal static global::System.Drawing.Bitmap Tongyi_Qianwen => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Tongyi_Qianwen", Culture);

        internal static global::System.Drawing.Bitmap Worksheet_Analysis => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Worksheet_Analysis", Culture);

        internal static global::System.Drawing.Bitmap add => (global::System.Drawing.Bitmap)ResourceManager.GetObject("add", Culture);

        internal static global::System.Drawing.Bitmap chat_smile_ai_line => (global::System.Drawing.Bitmap)ResourceManager.GetObject("chat_smile_ai_line", Culture);

        internal static global::System.Drawing.Bitmap edit_box_line => (global::System.Drawing.Bitmap)ResourceManager.GetObject("edit_box_line", Culture);

        internal static global::System.Drawing.Bitmap formula => (global::System.Drawing.Bitmap)ResourceManager.GetObject("formula", Culture);

        internal static global::System.Drawing.Bitmap more => (global::System.Drawing.Bitmap)ResourceManager.GetObject("more", Culture);

        internal static global::System.Drawing.Bitmap yes01 => (global::System.Drawing.Bitmap)ResourceManager.GetObject("yes01", Culture);
    }
}
