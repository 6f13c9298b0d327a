/*
 * Pairs the text shown for a combo box entry with the value behind it.
 */
namespace CPUScheduling.misc
{
    public class ComboboxItem
    {
        public string Text { get; set; }
        public object Value { get; set; }

        public ComboboxItem(string value, string text) {
            this.Value = value;
            this.Text = text;
        }
    }
}
