internal static class AppGlobals
{
    private static TelvoTra.Progress _mainForm;

    private static Logger _log = new Logger("Main", "RsLink");

    public enum ModuleKind : int
    {
        modShadowArchive = 0,
        modRsLink = 1,
    }
}
