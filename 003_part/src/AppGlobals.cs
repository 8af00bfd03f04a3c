internal static class AppGlobals
{
    private static TelvoTra.Progress _mainForm;

    private static Logger _log = new Logger("Main", "RsLink");

    /// <summary>
    /// Shows the progress window for the DC file given as the one argument, and removes the
    /// DC file with its line and head files once the linker has finished.
    /// </summary>
    [System.STAThread]
    internal static void Main(string[] args)
    {
        _log.Write(1, "Start {0}", args);
        ProfileSettings settings = new ProfileSettings();
        settings.Load(args[0]);
        _mainForm = new TelvoTra.Progress();
        System.Windows.Forms.Application.Run(_mainForm);
        settings.DeleteFiles();
    }

    public enum ModuleKind : int
    {
        modShadowArchive = 0,
        modRsLink = 1,
    }
}
