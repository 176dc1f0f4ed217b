/*
 * Holds one phrase paired with the category it belongs to.
 */
namespace common_phrases.CommonPhrasesControl
{
    public class PhraseItem
    {
        public string Category { get; set; }
        public string Phrase { get; set; }
    }
}
