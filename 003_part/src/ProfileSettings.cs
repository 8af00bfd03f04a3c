using System;
using System.IO;
using System.Text;

public sealed class ProfileSettings
{
    private string _unitPath;

    private int _lineCount;

    private string[] _linePaths;

    private int _headCount;

    private string[] _headPaths;

    private string _dcPath;

    private static Logger _log = new Logger("DCFPath", "RsLink");

    public ProfileSettings()
    {
    }

    public string GetTitle()
    {
        return _unitPath;
    }

    public string[] GetItems()
    {
        return _linePaths;
    }

    internal void Load(string dcPath)
    {
        _dcPath = dcPath;
        _log.Write(1, "LoadPath == {0}", new object[] { dcPath });

        _unitPath = ReadIniValue(dcPath, "UnitPath", "FilePath", string.Empty);
        _log.Write(1, "_unitPath == {0}", new object[] { _unitPath });

        _lineCount = int.Parse(ReadIniValue(dcPath, "LineFile", "LineCount", string.Empty));
        _log.Write(1, "_lineCount == {0}", new object[] { _lineCount });

        _linePaths = new string[_lineCount];
        for (int i = 0; i < _lineCount; i++)
        {
            _linePaths[i] = ReadIniValue(dcPath, "LineFile", "LineFile" + i.ToString(), string.Empty);
            _log.Write(1, "_LinePath({0}) == {1}", new object[] { i, _linePaths[i] });
        }

        _headCount = int.Parse(ReadIniValue(dcPath, "HeadFile", "LineCount", string.Empty));
        _log.Write(1, "_PTRHeadCnt == {0}", new object[] { _headCount });

        _headPaths = new string[_headCount];
        for (int i = 0; i < _headCount; i++)
        {
            _headPaths[i] = ReadIniValue(dcPath, "HeadFile", "LineFile" + i.ToString(), string.Empty);
            _log.Write(1, "_PTRHeadPath({0}) == {1}", new object[] { i, _headPaths[i] });
        }
    }

    internal static string ReadIniValue(string file, string section, string key, string defaultValue)
    {
        byte[] buffer = new byte[512];
        int nChars = TelvoTra.Utils.CWin32.GetPrivateProfileStringW(section, key, defaultValue, buffer, buffer.Length / 2, file);

        string result = new string(Encoding.Unicode.GetChars(buffer));
        return result.Substring(0, nChars);
    }

    public void DeleteFiles()
    {
        _log.Write(1, "DeleteFiles", new object[0]);

        foreach (string linePath in _linePaths)
        {
            DeleteFile(linePath);
        }

        foreach (string headPath in _headPaths)
        {
            DeleteFile(headPath);
        }

        DeleteFile(_dcPath);
    }

    private void DeleteFile(string filePath)
    {
        if (File.Exists(filePath))
        {
            _log.Write(1, "Delete : {0}", new object[] { filePath });
            File.Delete(filePath);
        }
    }

    internal static bool ContainsMarker(string value)
    {
        return value.IndexOf("#") >= 0;
    }
}
