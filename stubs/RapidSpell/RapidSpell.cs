// Stand-in for Keyoti RapidSpell (Keyoti.RapidSpell): a spelling dialog over text boxes that hands
// on to WeCantSpell.Hunspell with Debian's hunspell-en-us dictionary (/usr/share/hunspell/en_US.dic)
// or the .dic named in DictFilePath. Without a dictionary it is plain: every word passes and only
// the closing message shows. The other option properties are kept as set.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using WeCantSpell.Hunspell;

namespace Keyoti.RapidSpell
{
    public enum LanguageType { English = 0 }

    public enum SuggestionsMethodType { HashingSuggestions = 1 }

    public class RapidSpellChecker
    {
        public bool CheckCompoundWords { get; set; }
        public string DictFilePath { get; set; }
        public ArrayList IgnoreList { get; set; }
        public bool IgnoreRtfCodes { get; set; }
        public bool IgnoreWordsWithDigits { get; set; }
        public bool IgnoreXML { get; set; }
        public LanguageType LanguageParser { get; set; }
        public bool LookIntoHyphenatedText { get; set; }
        public bool ShareDictionary { get; set; }
        public bool SuggestSplitWords { get; set; }
        public object userDictionary { get; set; }
        public bool WarnDuplicates { get; set; }
    }

    public class DialogTexts
    {
        public string AddButtonText { get; set; } = "Add";
        public string CancelButtonText { get; set; } = "Cancel";
        public string ChangeAllButtonText { get; set; } = "Change All";
        public string ChangeButtonText { get; set; } = "Change";
        public string CheckCompletePopUpText { get; set; } = "The spelling check is complete.";
        public string CheckCompletePopUpTitle { get; set; } = "Spelling";
        public string CheckingSpellingText { get; set; } = "Checking Document...";
        public string DialogTitleText { get; set; } = "Spelling";
        public string FindSuggestionsLabelText { get; set; } = "Find Suggestions?";
        public string FindingSuggestionsLabelText { get; set; } = "Finding Suggestions...";
        public string FinishedCheckingSelectionPopUpText { get; set; } = "";
        public string FinishedCheckingSelectionPopUpTitle { get; set; } = "";
        public string IgnoreAllButtonText { get; set; } = "Ignore All";
        public string IgnoreButtonText { get; set; } = "Ignore";
        public string InDictionaryLabelText { get; set; } = "In Dictionary:";
        public string NoSuggestionsText { get; set; } = "No Suggestions.";
        public string NotInDictionaryLabelText { get; set; } = "Not In Dictionary:";
        public string RemoveDuplicateWordText { get; set; } = "Remove duplicate word";
        public string ResumeButtonText { get; set; } = "Resume";
        public string SuggestionsLabelText { get; set; } = "Suggestions:";
    }

    public class RapidSpellDialog : Form
    {
        private const string DebianDictionary = "/usr/share/hunspell/en_US.dic";
        private static readonly Dictionary<string, WordList> dictionaries = new Dictionary<string, WordList>();

        private static readonly Regex Words = new Regex(@"(?<url>\S+@\S+|\w+://\S+|www\.\S+)|(?<word>[\p{L}\p{N}]+(?:'\p{L}+)?)");

        private readonly Label lblWord = new Label { Location = new Point(8, 8), AutoSize = true };
        private readonly TextBox txtWord = new TextBox { Location = new Point(8, 28), Width = 220 };
        private readonly Label lblSuggest = new Label { Location = new Point(8, 56), AutoSize = true };
        private readonly ListBox lstSuggest = new ListBox { Location = new Point(8, 76), Size = new Size(220, 120) };
        private readonly Button[] buttons = new Button[6];
        private string action;

        public RapidSpellDialog()
        {
            ClientSize = new Size(340, 210);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MinimizeBox = MaximizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Controls.AddRange(new Control[] { lblWord, txtWord, lblSuggest, lstSuggest });
            string[] keys = { "ignore", "ignoreall", "change", "changeall", "add", "cancel" };
            for (int i = 0; i < keys.Length; i++)
            {
                string key = keys[i];
                var b = new Button { Location = new Point(240, 8 + i * 32), Width = 92 };
                b.Click += (s, e) => { action = key; DialogResult = DialogResult.OK; };
                buttons[i] = b;
                Controls.Add(b);
            }
            lstSuggest.SelectedIndexChanged += (s, e) => { if (lstSuggest.SelectedItem != null) txtWord.Text = lstSuggest.SelectedItem.ToString(); };
        }

        public DialogTexts Texts { get; } = new DialogTexts();
        public TextBoxBase TextBoxBaseToCheck { get; set; }
        public TextBoxBase[] TextBoxBasesToCheck { get; set; }
        public object ThirdPartyTextComponentToCheck { get; set; }
        public bool Modal { get; set; }
        public Control ModalOwner { get; set; }
        public bool ModalAutoDispose { get; set; }
        public bool AlwaysShowDialog { get; set; }
        public bool ShowFinishedBoxAtEnd { get; set; } = true;
        public bool QueryTextBoxMultiline { get; set; }
        public RapidSpellChecker CheckerEngine { get; set; }
        public string DictFilePath { get; set; }
        /// <summary>
        /// This stub only stores the user dictionary file and never reads or writes it: the Add
        /// button just skips that word for the rest of the current Check, while RapidSpell keeps
        /// added words in the user dictionary.
        /// </summary>
        public string UserDictionaryFile { get; set; }
        public LanguageType GUILanguage { get; set; }
        public LanguageType LanguageParser { get; set; }
        public SuggestionsMethodType SuggestionsMethod { get; set; }
        public bool V2Parser { get; set; }
        public int ConsiderationRange { get; set; }
        public bool AllowAnyCase { get; set; }
        public bool AllowMixedCase { get; set; }
        public bool CheckCompoundWords { get; set; }
        public bool FindCapitalizedSuggestions { get; set; }
        public bool IgnoreCapitalizedWords { get; set; }
        public bool IgnoreURLsAndEmailAddresses { get; set; } = true;
        public bool IgnoreWordsWithDigits { get; set; } = true;
        public bool IgnoreXML { get; set; }
        public bool IncludeUserDictionaryInSuggestions { get; set; }
        public bool LookIntoHyphenatedText { get; set; }
        public bool SeparateHyphenWords { get; set; }
        public bool SuggestSplitWords { get; set; }
        public bool WarnDuplicates { get; set; } = true;

        private WordList Dictionary()
        {
            // Only a hunspell .dic file that exists is taken. Any other path, and the DictFilePath
            // of CheckerEngine, is passed over for the system dictionary.
            string path = !string.IsNullOrEmpty(DictFilePath) && DictFilePath.EndsWith(".dic") && File.Exists(DictFilePath) ? DictFilePath : DebianDictionary;
            lock (dictionaries)
            {
                if (!dictionaries.TryGetValue(path, out WordList list))
                    dictionaries[path] = list = File.Exists(path) ? WordList.CreateFromFiles(path) : null;
                return list;
            }
        }

        /// <summary>Walks the text boxes word by word, asking about each word not in the dictionary.</summary>
        public void Check()
        {
            WordList dict = Dictionary();
            var boxes = new List<TextBoxBase>();
            if (TextBoxBasesToCheck != null) boxes.AddRange(TextBoxBasesToCheck.Where(b => b != null));
            else if (TextBoxBaseToCheck != null) boxes.Add(TextBoxBaseToCheck);
            var ignored = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            var changeAll = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            var added = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            Text = Texts.DialogTitleText;
            buttons[0].Text = Texts.IgnoreButtonText; buttons[1].Text = Texts.IgnoreAllButtonText;
            buttons[2].Text = Texts.ChangeButtonText; buttons[3].Text = Texts.ChangeAllButtonText;
            buttons[4].Text = Texts.AddButtonText; buttons[5].Text = Texts.CancelButtonText;
            lblSuggest.Text = Texts.SuggestionsLabelText;
            Form owner = ModalOwner?.FindForm() ?? ModalOwner as Form;

            foreach (TextBoxBase box in boxes)
            {
                int pos = 0;
                string previous = null;
                Match m;
                while (dict != null && (m = Words.Match(box.Text, pos)).Success)
                {
                    pos = m.Index + m.Length;
                    if (m.Groups["url"].Success && IgnoreURLsAndEmailAddresses) { previous = null; continue; }
                    string word = m.Value;
                    bool duplicate = WarnDuplicates && previous != null && string.Equals(previous, word, StringComparison.OrdinalIgnoreCase);
                    previous = word;
                    if (!duplicate)
                    {
                        if (ignored.Contains(word) || added.Contains(word)) continue;
                        if (IgnoreWordsWithDigits && word.Any(char.IsDigit)) continue;
                        if (IgnoreCapitalizedWords && word == word.ToUpperInvariant()) continue;
                        if (dict.Check(word)) continue;
                    }
                    string replacement;
                    if (duplicate || !changeAll.TryGetValue(word, out replacement))
                    {
                        box.Select(m.Index, m.Length);
                        box.ScrollToCaret();
                        lblWord.Text = (duplicate ? Texts.RemoveDuplicateWordText : Texts.NotInDictionaryLabelText) + " " + word;
                        txtWord.Text = duplicate ? "" : word;
                        lstSuggest.Items.Clear();
                        string[] suggestions = duplicate ? new string[0] : dict.Suggest(word).ToArray();
                        lstSuggest.Items.AddRange(suggestions);
                        if (suggestions.Length > 0) txtWord.Text = suggestions[0];
                        else if (!duplicate) lstSuggest.Items.Add(Texts.NoSuggestionsText);
                        lstSuggest.Enabled = suggestions.Length > 0;
                        action = "cancel";
                        ShowDialog(owner);
                        if (action == "cancel") return;
                        if (action == "ignoreall") ignored.Add(word);
                        if (action == "add") added.Add(word);
                        if (action != "change" && action != "changeall") continue;
                        replacement = txtWord.Text;
                        if (action == "changeall" && !duplicate) changeAll[word] = replacement;
                    }
                    int start = duplicate ? box.Text.Substring(0, m.Index).TrimEnd().Length : m.Index;
                    box.Select(start, m.Index + m.Length - start);
                    box.SelectedText = replacement;
                    pos = start + replacement.Length;
                }
            }
            if (ShowFinishedBoxAtEnd)
                MessageBox.Show(owner, Texts.CheckCompletePopUpText, Texts.CheckCompletePopUpTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
