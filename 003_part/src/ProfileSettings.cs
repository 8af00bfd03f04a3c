using System;
using System.IO;
using System.Text;
using Microsoft.VisualBasic.CompilerServices;

public sealed class ProfileSettings
{
    private string _oUnitPath;

    private int _ILineCnt;

    private string[] _sLinePath;

    private int _IHeadCnt;

    private string[] _sHeadPath;

    private string _sDCPath;

    private static Logger _log = new Logger("DCFPath", "RsLink");

    public ProfileSettings()
    {
    }

    public string GetTitle()
    {
        return _oUnitPath;
    }

    public string[] GetItems()
    {
        return _sLinePath;
    }

    internal void Load(string fDCPath)
    {
        _sDCPath = fDCPath;
        _log.Write(1, "LoadPath == {0}", new object[] { fDCPath });

        _oUnitPath = ReadIniValue(fDCPath, "UnitPath", "FilePath", string.Empty);
        _log.Write(1, "_oUnitPath == {0}", new object[] { _oUnitPath });

        _ILineCnt = int.Parse(ReadIniValue(fDCPath, "LineFile", "LineCount", string.Empty));
        _log.Write(1, "_ILineCnt == {0}", new object[] { _ILineCnt });

        _sLinePath = new string[_ILineCnt - 1 + 1];
        {
            int lLoopTo = _ILineCnt - 1;
            for (int CNT = 0; CNT <= lLoopTo; CNT++)
            {
                _sLinePath[CNT] = ReadIniValue(fDCPath, "LineFile", "LineFile" + Conversions.ToString(CNT), string.Empty);
                _log.Write(1, "_LinePath({0}) == {1}", new object[] { CNT, _sLinePath[CNT] });
            }
        }

        _IHeadCnt = int.Parse(ReadIniValue(fDCPath, "HeadFile", "LineCount", string.Empty));
        _log.Write(1, "_PTRHeadCnt == {0}", new object[] { _IHeadCnt });

        _sHeadPath = new string[_IHeadCnt - 1 + 1];
        {
            int lLoopTo1 = _IHeadCnt - 1;
            for (int CNT = 0; CNT <= lLoopTo1; CNT++)
            {
                _sHeadPath[CNT] = ReadIniValue(fDCPath, "HeadFile", "LineFile" + Conversions.ToString(CNT), string.Empty);
                _log.Write(1, "_PTRHeadPath({0}) == {1}", new object[] { CNT, _sHeadPath[CNT] });
            }
        }
    }

    internal static string ReadIniValue(string File, string Section, string Key, string Default)
    {
        System.Array Temp = Array.CreateInstance(typeof(byte), 512);
        int nChars = TelvoTra.Utils.CWin32.GetPrivateProfileStringW(Section, Key, Default, (byte[])Temp, Temp.Length / 2, File);

        string result = new string(Encoding.Unicode.GetChars((byte[])Temp));
        return result.Substring(0, nChars);
    }

    public void DeleteFiles()
    {
        _log.Write(1, "DeleteFiles", new object[0]);

        foreach (string linePath in _sLinePath)
        {
            DeleteFile(linePath);
        }

        foreach (string headPath in _sHeadPath)
        {
            DeleteFile(headPath);
        }

        DeleteFile(_sDCPath);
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
