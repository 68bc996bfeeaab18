// Stand-in for Codejock's SkinFramework ActiveX control (XtremeSkinFramework / AxXtremeSkinFramework) and for
// the TaskPanel's global settings, which can't be had. Skins are not drawn: the window keeps the system look,
// colours are the system colours; the skin files found on disk are listed with the colour schemes they hold.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace XtremeSkinFramework
{
    public enum XTPColorManagerColor
    {
        XPCOLOR_HIGHLIGHT = 13, COLOR_BTNFACE = 15, XPCOLOR_3DFACE = 15, xtpColorBtnFace = 15, XPCOLOR_3DSHADOW = 16,
        XPCOLOR_3DHIGHLIGHT = 20, XPCOLOR_3DDKSHADOW = 21, XPCOLOR_3DLIGHT = 22
    }
    [Flags] public enum SkinFrameworkApplyOptions { xtpSkinApplyMetrics = 4 }

    public interface SkinFrameworkGlobalSettings { string License { get; set; } }
    public class SkinFrameworkGlobalSettingsClass : SkinFrameworkGlobalSettings { public string License { get; set; } }

    /// <summary>One colour scheme of a skin, from an INI resource name such as NORMALBLUE_INI.</summary>
    public class SkinIniFile
    {
        internal SkinIniFile(string resource)
        {
            IniFileName = resource;
            string name = resource.Substring(0, resource.Length - 4);
            string size = new[] { "EXTRALARGE", "LARGE", "NORMAL" }.FirstOrDefault(s => name.StartsWith(s)) ?? "";
            FontSize = size;
            ColorScheme = name.Substring(size.Length);
        }
        public string ColorScheme { get; }
        public string FontSize { get; }
        public string IniFileName { get; }
    }

    public class SkinDescription
    {
        readonly List<SkinIniFile> iniFiles;
        internal SkinDescription(string path)
        {
            Path = path;
            Name = System.IO.Path.GetFileNameWithoutExtension(path);
            // The schemes are the skin's INI resources, whose names are stored as UTF-16 text.
            string text = Encoding.Unicode.GetString(File.ReadAllBytes(path));
            iniFiles = Regex.Matches(text, "[A-Z0-9]+_INI").Cast<Match>().Select(m => m.Value).Where(s => s != "THEMES_INI")
                .Distinct().Select(s => new SkinIniFile(s)).ToList();
        }
        public string Name { get; }
        public string Path { get; }
        public int Count => iniFiles.Count;
        public SkinIniFile IniFile(int index) => iniFiles[index];
    }

    public class SkinDescriptions
    {
        internal readonly List<SkinDescription> skins = new List<SkinDescription>();
        public int Count => skins.Count;
        public SkinDescription Skin(int index) => skins[index];
    }
}

namespace AxXtremeSkinFramework
{
    using XtremeSkinFramework;

    public class AxSkinFramework : Control, ISupportInitialize
    {
        public AxSkinFramework() { Visible = false; }
        public void BeginInit() { }
        public void EndInit() { }
        public SkinFrameworkApplyOptions ApplyOptions { get; set; }

        /// <summary>The *.cjstyles and *.msstyles files in path (and below it when recurse).</summary>
        public SkinDescriptions EnumerateSkinDirectory(string path, bool recurse)
        {
            var list = new SkinDescriptions();
            if (!Directory.Exists(path)) return list;
            foreach (string f in Directory.GetFiles(path, "*", recurse ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly))
            {
                string ext = Path.GetExtension(f).ToLowerInvariant();
                if (ext == ".cjstyles" || ext == ".msstyles") list.skins.Add(new SkinDescription(f));
            }
            return list;
        }

        public bool LoadSkin(string path, string iniFile) => File.Exists(path);
        public void ApplyWindow(int hWnd) { }
        public void EnableThemeDialogTexture(int hWnd, int flags) { }

        public Color GetColor(XTPColorManagerColor index)
        {
            switch ((int)index)
            {
                case 13: return SystemColors.Highlight;
                case 16: return SystemColors.ControlDark;
                case 20: return SystemColors.ControlLightLight;
                case 21: return SystemColors.ControlDarkDark;
                case 22: return SystemColors.ControlLight;
                default: return SystemColors.Control;
            }
        }
    }
}

namespace XtremeTaskPanel
{
    public interface TaskPanelGlobalSettings { string License { get; set; } }
    public class TaskPanelGlobalSettingsClass : TaskPanelGlobalSettings { public string License { get; set; } }
}
