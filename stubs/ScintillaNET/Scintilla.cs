// Stand-in for ScintillaNET 3.x (Scintilla editor control): the native SciLexer.dll can't be had here, so
// the editor is a plain multi-line TextBox that keeps the style table, keywords and margins it is given
// without colouring anything. Only the members the suite calls.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ScintillaNET
{
    public enum Lexer { Container = 0, Null = 1, Cpp = 3 }
    public enum FontQuality { Default = 0, NonAntiAliased = 1, AntiAliased = 2, LcdOptimized = 3 }

    public class Style
    {
        public const int Default = 32, LineNumber = 33;
        public static class Cpp { public const int Default = 0, Comment = 1, Number = 4, Word = 5, String = 6, Operator = 10, Identifier = 11; }
        public string Font { get; set; } = "Verdana";
        public int Size { get; set; } = 8;
        public Color ForeColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.White;
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        internal Style Copy() => (Style)MemberwiseClone();
    }

    public class StyleCollection
    {
        readonly Dictionary<int, Style> styles = new Dictionary<int, Style>();
        public Style this[int index] { get { if (!styles.TryGetValue(index, out var s)) styles[index] = s = new Style(); return s; } }
        internal void Reset() => styles.Clear();
        internal void ClearAll() { var d = this[Style.Default]; foreach (var k in styles.Keys.ToList()) if (k != Style.Default) styles[k] = d.Copy(); }
    }

    public class Margin { public int Width { get; set; } }
    public class MarginCollection
    {
        readonly Margin[] margins = Enumerable.Range(0, 5).Select(_ => new Margin()).ToArray();
        public Margin this[int index] => margins[index];
    }

    public class Line { }
    public class LineCollection
    {
        readonly Scintilla owner;
        internal LineCollection(Scintilla owner) { this.owner = owner; }
        public int Count => owner.Text.Split('\n').Length;
    }

    public class StyleNeededEventArgs : EventArgs { public int Position { get; internal set; } }

    public class Scintilla : TextBox
    {
        readonly Dictionary<int, string> keywords = new Dictionary<int, string>();
        public Scintilla() { Multiline = true; ScrollBars = ScrollBars.Both; WordWrap = false; AcceptsTab = true; Lines = new LineCollection(this); }
        public StyleCollection Styles { get; } = new StyleCollection();
        public MarginCollection Margins { get; } = new MarginCollection();
        public new LineCollection Lines { get; }
        public Lexer Lexer { get; set; } = Lexer.Container;
        public FontQuality FontQuality { get; set; }
        public event EventHandler<StyleNeededEventArgs> StyleNeeded;

        public void StyleResetDefault() => Styles.Reset();
        public void StyleClearAll() => Styles.ClearAll();
        public void SetKeywords(int set, string keywords) => this.keywords[set] = keywords;
        /// <summary>
        /// Always 0, where Scintilla gives the position up to which the text is already styled.
        /// </summary>
        public int GetEndStyled() => 0;
        public int TextWidth(int style, string text)
        {
            var s = Styles[style];
            using (var f = new Font(s.Font, s.Size)) return TextRenderer.MeasureText(text ?? "", f).Width;
        }
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            // Raised after every text change with the text length as Position, while Scintilla
            // raises StyleNeeded when it needs styling for text it is about to show.
            if (Lexer == Lexer.Container) StyleNeeded?.Invoke(this, new StyleNeededEventArgs { Position = TextLength });
        }
    }
}
