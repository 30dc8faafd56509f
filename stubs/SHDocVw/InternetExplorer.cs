// Stand-in for Internet Explorer automation (SHDocVw.InternetExplorer and mshtml.HTMLDocument).
// The browser is a host program that is not here, so this is a plain stand-in: it makes no network
// call; Navigate goes nowhere, the browser is never busy and its page stays empty, so
// the callers' polling loops end and their "no answer" branches run.
using System.Collections;

namespace SHDocVw
{
    public class InternetExplorer
    {
        public bool Visible { get; set; }
        public bool Busy => false;
        public object Document { get; } = new mshtml.HTMLDocument();
        public void Navigate(string url) { }
        public void Quit() { }
    }
}

namespace mshtml
{
    public class HTMLDocument
    {
        public HTMLElementCollection All { get; } = new HTMLElementCollection();
        public HTMLBody body { get; } = new HTMLBody();
    }

    public class HTMLBody
    {
        public string innerText { get; set; } = "";
    }

    public class HTMLElementCollection : IEnumerable
    {
        // No page is ever loaded, so the document holds no elements of any tag.
        public IEnumerable tags(string tagName) => new object[0];
        public IEnumerator GetEnumerator() => new object[0].GetEnumerator();
    }
}
