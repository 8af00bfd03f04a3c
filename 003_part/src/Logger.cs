using TelvoTra.Utils;

/// <summary>
/// The program's log: a CLog that writes to "module.log" in the application data folder.
/// </summary>
internal sealed class Logger : CLog
{
    public Logger(string name, string module)
        : base(name, CFileHelper.CombinePath(GetAppDataPath(false), module + ".log"), RegistrySettings.GetLogLevel())
    {
    }

    public void Write(int level, string format, params object[] args)
    {
        LogMessage(level, format, args);
    }
}
