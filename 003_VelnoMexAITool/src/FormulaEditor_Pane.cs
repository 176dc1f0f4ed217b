/*
 * Shows the active Excel cell's formula in a Scintilla editor, reformats it into an indented
 * multi-line layout, flattens the edited text and writes it into the selection, and passes the
 * editor text to OnParseFormulaClicked subscribers. Handlers are wired once by the constructor;
 * Load adds the selection subscription, which Disposed removes. The displayed text follows
 * ActiveCell, while formatting and saving use GLB.xlApp.Selection.
 */
using System;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using VelnoMex.Component;
using VelnoMex.Constant;

using ScintillaNET;

using Excel = Microsoft.Office.Interop.Excel;
using static System.Diagnostics.Debug;
using Strings = Microsoft.VisualBasic.Strings;

namespace VelnoMex.AITool
{
    public partial class FormulaEditor_Pane : UserControl
    {
        private int maxLineNumberCharLength;

        internal ToolStrip ToolStrip1;

        internal ToolStripSeparator ToolStripSeparator1;

        internal ToolStripButton Format;

        internal ToolStripSeparator ToolStripSeparator2;

        internal ToolStripButton Clear;

        internal ToolStripSeparator ToolStripSeparator3;

        internal ToolStripButton Finsh;

        internal ToolStripLabel ActiveCell;

        internal ToolStripSeparator ToolStripSeparator4;

        internal Scintilla Scintilla1;

        internal ToolStripButton Analysis;
        private ToolStripSeparator toolStripSeparator5;
        /// <summary>
        /// Guard that keeps SubscribeToEvents from attaching each handler a second time, which
        /// would make every click run twice.
        /// </summary>
        private bool EventsSubscribed = false;

        public FormulaEditor_Pane()
        {
            InitializeComponent();
            SubscribeToEvents();
        }

        /// <summary>
        /// Ignores Sh and Target and re-reads ActiveCell, so it can also be called with nulls; each
        /// selection change replaces the editor text, including unsaved edits.
        /// </summary>
        private void SelectionChange(object Sh, Excel.Range Target)
        {
            try
            {
                Excel.Range range = GLB.xlApp.ActiveCell;
                if (range == null)
                    return;

                string address = range.get_Address();
                ActiveCell.Text = "活跃单元格:" + address;

                // For a cell holding a constant, Formula returns the constant itself, so the
                // editor shows it as text.
                var formula = range.Formula.ToString();

                    Scintilla1.Text = formula;
            }
            catch (Exception ex)
            {
                Console.Write(ex.StackTrace + Environment.NewLine + ex.Message);
            }
        }
        /// <summary>
        /// Copies the formula character by character, adding a newline after each opening
        /// parenthesis and comma and putting each closing parenthesis on its own line, indented one
        /// tab per nesting level; characters inside double quotes are copied unchanged. Example:
        /// =SUM(A1,B2) becomes four lines: =SUM(, then a tab and A1, then a tab and B2, then ).
        /// </summary>
        private string FormulaBeautifier(string formula)
        {
            StringBuilder stringBuilder = new StringBuilder();
            bool inQuotes = false;
            int position = 1;
            int depth = 0;
            try
            {

                foreach (char c in formula)
                {
                    string indent = new string('\t', depth);
                    stringBuilder.Append(c);
                    // The codes 40, 34, 44 and 41 are the ASCII values of the opening parenthesis,
                    // double quote, comma and closing parenthesis.
                    if (Strings.Asc(c) == 40 && !inQuotes)
                    {
                        depth++;
                        string innerIndent = new string('\t', depth);
                            stringBuilder.Append("\n");
                            stringBuilder.Append(innerIndent);
                    }
                    else if (Strings.Asc(c) == 34)
                    {
                        inQuotes = !inQuotes;
                    }
                    else if (Strings.Asc(c) == 44 && !inQuotes)
                    {
                            stringBuilder.Append("\n");
                            stringBuilder.Append(indent);
                    }
                    else if (Strings.Asc(c) == 41 && !inQuotes)
                    {
                            // Drops the closing parenthesis just appended so it can be re-added
                            // after the newline at the outer indent.
                            stringBuilder.Remove(stringBuilder.Length - 1, 1);
                        // An unmatched closing parenthesis drives depth below zero, the next
                        // indent string throws, and the catch returns the text built so far.
                        depth--;
                        string outerIndent = new string('\t', depth);
                            stringBuilder.Append("\n");
                            stringBuilder.Append(outerIndent);
                            stringBuilder.Append(c);
                    }

                    position++;
                }
            }
            catch (Exception ex)
            {
                Console.Write( ex.StackTrace + Environment.NewLine + ex.Message);
            }
            finally
            {
            }

            return stringBuilder.ToString();
        }

        private void Format_Click(object sender, EventArgs e)
        {
            try
            {
                Excel.Range range = (Excel.Range)GLB.xlApp.Selection;
                var formula = range.Formula.ToString();
                if (string.IsNullOrEmpty(formula))
                {
                    return;
                }

                // Formats the cell's stored formula, not the editor text, so edits in the editor
                // are replaced.
                string output = FormulaBeautifier(formula);

                    this.Scintilla1.Text = output;

            }
            catch (Exception ex)
            {
                Console.Write( ex.Message + Environment.NewLine + ex.StackTrace);
            }
        }

        private void Clear_Click(object sender, EventArgs e)
        {
                Scintilla1.Text = "";
        }


        private void Finsh_Click(object sender, EventArgs e)
        {
            try
            {
                Excel.Range range = (Excel.Range)GLB.xlApp.Selection;
                var text = Scintilla1.Text;

                // Removes the line breaks and tabs added by formatting; for example the four-line
                // form of =SUM(A1,B2) becomes =SUM(A1,B2) again.
                StringBuilder output = RemoveWrap(text);

                Backup.Backup_RngValue(range);
                // 将输入的公式写入该单元格
                range.Formula = output.ToString();
                    Scintilla1.Text = output.ToString();

                Backup.Backup_DoOK("撤销上一步操作");
            }
            catch (Exception ex)
            {
                Console.Write(ex.StackTrace + Environment.NewLine + ex.Message);
                // Unlike the other handlers, this one also tells the user, for example when Excel
                // rejects the formula text.
                MessageBox.Show("写入公式时出错：" + ex.Message);
            }
        }

        /// <summary>
        /// Drops every carriage return, line feed and tab, including any inside quoted text, and
        /// keeps all other characters in order.
        /// </summary>
        private StringBuilder RemoveWrap(string text)
        {
            var output = new StringBuilder();
            var carriageReturnCode = Strings.Asc("\r");
            var lineFeedCode = Strings.Asc("\n");
            var tabCode = Strings.Asc("\t");

            try
            {

                foreach (char c in text)
                {
                    if (Strings.Asc(c) == carriageReturnCode || Strings.Asc(c) == lineFeedCode || Strings.Asc(c) == tabCode)
                    {
                        continue;
                    }
                        output.Append(c);
                }
            }
            catch (Exception ex)
            {
                Console.Write(ex.StackTrace + Environment.NewLine + ex.Message);
            }

            return output;
        }



        /// <summary>
        /// Restyles only when the line count gains or loses a digit, for example from 9 to 10
        /// lines, and rebuilds fonts, colours, keywords and margin width in one pass; the cached
        /// count starts at 0, so the first text change always restyles.
        /// </summary>
        private void Scintilla1_TextChanged(object sender, EventArgs e)
        {
            // Did the number of characters in the line number display change?
            // i.e. nnn VS nn, or nnnn VS nn, etc...
            var maxLineNumberCharLength = Scintilla1.Lines.Count.ToString().Length;
            if (maxLineNumberCharLength == this.maxLineNumberCharLength)
                return;

            // Calculate the width required to display the last line number
            // and include some padding for good measure.
            const int padding = 2;
            // Colours must be set after StyleClearAll, which copies the default style over every
            // style.
            Scintilla1.StyleResetDefault();
            Scintilla1.Styles[Style.Default].Font = "Consolas";
            Scintilla1.Styles[Style.Default].Size = 13;
            Scintilla1.StyleClearAll();

            Scintilla1.Styles[Style.Cpp.Number].ForeColor = Color.Olive;
            Scintilla1.Styles[Style.Cpp.String].ForeColor = Color.Green;

            Scintilla1.SetKeywords(0, "SUM IF LOOKUP VLOOKUP MATCH CHOOSE DATE DAYS FIND FINDB INDEX SUMIF AVERAGE AVERAGEIF AVERAGEIFS MAX MIN ROW COLUMN INT TRUNC ROUND RANDBETWEEN RAND mod COUNT IFS AND OR YEAR MONTH DATEDIF WEEKDAY TEXT LEN RIGHT LEFT MID CONCAT Find SEARCH ASC CELL IFERROR CONCATENATE COUNTIF FREQUENCY INDEX OFFSET COUNTIFS SUBSTITUTE RANK ");
            Scintilla1.Styles[Style.Cpp.Word].ForeColor = Color.FromArgb(0x1E, 0x90, 0xFF);

            // The margin fits one more digit than needed plus 2 pixels; with 12 lines it is the
            // width of 999 plus 2.
            Scintilla1.Margins[0].Width = Scintilla1.TextWidth(Style.LineNumber, new string('9', maxLineNumberCharLength + 1)) + padding;
            this.maxLineNumberCharLength = maxLineNumberCharLength;

        }

        private void Scintilla1_StyleNeeded(object sender, StyleNeededEventArgs e)
        {
            var startPos = Scintilla1.GetEndStyled();
            var endPos = e.Position;

        }

        /// <summary>
        /// 订阅必要的事件
        /// </summary>
        /// <summary>Follows the active cell from the pane's first showing until it is disposed.</summary>
        private void FormulaEditor_Pane_Load(object sender, EventArgs e)
        {
            // Attached on Load and detached on Disposed, so Excel stops calling into the pane once
            // it is disposed.
            GLB.xlApp.SheetSelectionChange += SelectionChange;
            Disposed += (s, a) => GLB.xlApp.SheetSelectionChange -= SelectionChange;
            // Fills the label and editor with the current cell at once instead of waiting for the
            // next selection change.
            SelectionChange(null, null);
        }

        private void SubscribeToEvents()
        {
            if (EventsSubscribed) return; // 避免重复订阅事件
            // 标记为事件已订阅
            EventsSubscribed = true;

            // The Analysis button is wired in InitializeComponent, so it is not added here again.
            this.Load += FormulaEditor_Pane_Load;
            this.Format.Click += Format_Click;
            this.Clear.Click += Clear_Click;
            this.Finsh.Click += Finsh_Click;
            this.Scintilla1.TextChanged += Scintilla1_TextChanged;
            this.Scintilla1.StyleNeeded += Scintilla1_StyleNeeded;
        }


        /// <summary>
        /// Raised with the editor's raw text, which may still hold formatting line breaks and tabs;
        /// nothing happens when no one subscribes.
        /// </summary>
        public event Action<string> OnParseFormulaClicked;

        private void Analysis_Click(object sender, EventArgs e)
        {
            // 读取编辑器当前的公式（假设是通过Scintilla控件显示的）
            string formulaText = Scintilla1.Text;

            // 触发事件并传递公式
            OnParseFormulaClicked?.Invoke(formulaText);
        }

        // 公开公式展示的方法
        public void DisplayFormula(string formula)
        {
            // Callers on other threads are marshalled to the UI thread through Invoke, which waits
            // until the text is set.
            if (Scintilla1.InvokeRequired)
            {
                Scintilla1.Invoke(new Action<string>(DisplayFormula), formula);
            }
            else
            {
                // 清空并设置公式内容
                Scintilla1.Text = "";
                Scintilla1.Text = formula; // 将公式文本显示在编辑器中
            }
        }
    }
}
