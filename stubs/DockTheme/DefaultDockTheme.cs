// Stand-in for DockPanelSuite's theme packages, which are not served here: a theme made of the
// library's own default factories, so that DockPanel.Theme passes the library's check. Under
// Mono the default auto-hide strip covers the whole panel and swallows its clicks, so the
// strips it makes are hidden.
using WeifenLuo.WinFormsUI.Docking;

public class DefaultDockTheme : ThemeBase
{
    public DefaultDockTheme()
    {
        DockPanelExtender defaults = new DockPanel().Theme.Extender;
        foreach (var factory in typeof(DockPanelExtender).GetProperties())
            factory.SetValue(Extender, factory.GetValue(defaults));
        Extender.AutoHideStripFactory = new HiddenAutoHideStripFactory { Defaults = defaults.AutoHideStripFactory };
    }

    class HiddenAutoHideStripFactory : DockPanelExtender.IAutoHideStripFactory
    {
        internal DockPanelExtender.IAutoHideStripFactory Defaults;

        public AutoHideStripBase CreateAutoHideStrip(DockPanel panel)
        {
            AutoHideStripBase strip = Defaults.CreateAutoHideStrip(panel);
            strip.Visible = false;
            return strip;
        }
    }
}
