// Part of the PDFtoolkit X / Quick PDF stand-in, also compiled into the report engine stand-in
// (stubs/Crystal), as PDFsharp's font resolver is one for the whole process: PDFsharp's core build finds no fonts on Linux by
// itself, so this resolver serves the TrueType files under /usr/share/fonts (Debian's DejaVu at
// least). A family is matched by its file name ("DejaVu Sans" -> DejaVuSans-Bold.ttf); an unknown
// family falls back to DejaVu Sans Mono for Courier-like names, DejaVu Serif for Times-like names
// and DejaVu Sans otherwise, with bold or italic simulated where no such face exists.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using PdfSharp.Fonts;

namespace PDFtoolkitX
{
    internal class SystemFonts : IFontResolver
    {
        private readonly Dictionary<string, string> files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        internal static void Install()
        {
            try
            {
                if (GlobalFontSettings.FontResolver == null && Directory.Exists("/usr/share/fonts"))
                    GlobalFontSettings.FontResolver = new SystemFonts();
            }
            catch (InvalidOperationException) { }
        }

        private SystemFonts()
        {
            foreach (string f in Directory.GetFiles("/usr/share/fonts", "*.ttf", SearchOption.AllDirectories))
                files[Path.GetFileNameWithoutExtension(f)] = f;
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic)
        {
            string family = familyName.Replace(" ", "");
            if (!files.Keys.Any(k => k.Split('-')[0].Equals(family, StringComparison.OrdinalIgnoreCase)))
            {
                string low = family.ToLowerInvariant();
                family = low.Contains("courier") || low.Contains("mono") ? "DejaVuSansMono"
                    : low.Contains("times") || low.Contains("serif") || low.Contains("roman") ? "DejaVuSerif" : "DejaVuSans";
            }
            string style = bold && italic ? "BoldItalic" : bold ? "Bold" : italic ? "Italic" : "";
            foreach (string face in style.Length == 0
                ? new[] { family, family + "-Regular", family + "-Book" }
                : new[] { family + "-" + style, family + "-" + style.Replace("Italic", "Oblique") })
                if (files.ContainsKey(face)) return new FontResolverInfo(face);
            string plain = new[] { family, family + "-Regular", family + "-Book" }.FirstOrDefault(files.ContainsKey)
                ?? files.Keys.First(k => k.StartsWith("DejaVuSans", StringComparison.OrdinalIgnoreCase));
            return new FontResolverInfo(plain, bold, italic);
        }

        public byte[] GetFont(string faceName) { return File.ReadAllBytes(files[faceName]); }
    }
}
