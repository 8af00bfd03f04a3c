using System;
using System.Collections.Generic;
using Microsoft.Win32;

internal static class RegistryHelper
{
    private const string AppKey = @"Software\Progress";

    private const string SubKeyRoot = @"Software\Progress\";

    private const string LanguageA = "Language1";

    private const string LanguageB = "Language2";

    private static string _language;

    private static readonly Dictionary<int, string> MessagesA = new Dictionary<int, string>
    {
        { 100, "MSG_A_100" }, { 101, "MSG_A_101" }, { 102, "MSG_A_102" }, { 103, "MSG_A_103" },
        { 104, "MSG_A_104" }, { 105, "MSG_A_105" }, { 106, "MSG_A_106" }, { 107, "MSG_A_100" },
        { 108, "MSG_A_108" }, { 109, "MSG_A_102" }, { 110, "MSG_A_110" }, { 111, "MSG_A_111" },
        { 112, "MSG_A_112" }, { 113, "MSG_A_113" }, { 114, "MSG_A_114" }, { 116, "MSG_A_116" },
        { 117, "MSG_A_117" }, { 118, "MSG_A_118" }, { 119, "MSG_A_119" }, { 120, "MSG_A_120" },
        { 121, "MSG_A_121" }, { 122, "MSG_A_102" }, { 123, "MSG_A_123" }, { 124, "MSG_A_124" },
        { 125, "MSG_A_105" }, { 126, "MSG_A_126" }, { 127, "MSG_A_127" }, { 128, "MSG_A_128" },
        { 129, "MSG_A_129" }, { 130, "MSG_A_130" }, { 131, "MSG_A_131" }, { 132, "MSG_A_132" },
        { 133, "MSG_A_133" }, { 134, "MSG_A_134" }, { 135, "MSG_A_135" }, { 136, "MSG_A_136" },
        { 137, "MSG_A_137" }, { 138, "MSG_A_138" }, { 139, "MSG_A_139" }, { 140, "MSG_A_140" },
        { 141, "MSG_A_141" }, { 142, "MSG_A_142" }, { 143, "MSG_A_143" }, { 200, "MSG_A_200" },
        { 201, "MSG_A_201" }, { 202, "MSG_A_202" }, { 203, "MSG_A_203" }, { 205, "MSG_A_205" },
        { 206, "MSG_A_206" },
    };

    private static readonly Dictionary<int, string> MessagesB = new Dictionary<int, string>
    {
        { 100, "MSG_B_100" }, { 101, "MSG_B_101" }, { 102, "MSG_B_102" }, { 103, "MSG_B_103" },
        { 104, "MSG_B_104" }, { 105, "MSG_B_105" }, { 106, "MSG_B_106" }, { 107, "MSG_B_100" },
        { 108, "MSG_B_108" }, { 109, "MSG_B_102" }, { 110, "MSG_B_110" }, { 111, "MSG_B_111" },
        { 112, "MSG_B_112" }, { 113, "MSG_B_113" }, { 114, "MSG_B_114" }, { 116, "MSG_B_116" },
        { 117, "MSG_B_117" }, { 118, "MSG_B_118" }, { 119, "MSG_B_119" }, { 120, "MSG_B_120" },
        { 121, "MSG_B_121" }, { 122, "MSG_B_102" }, { 123, "MSG_B_123" }, { 124, "MSG_B_124" },
        { 125, "MSG_B_105" }, { 126, "MSG_B_126" }, { 127, "MSG_B_127" }, { 128, "MSG_B_128" },
        { 129, "MSG_B_129" }, { 130, "MSG_B_130" }, { 131, "MSG_B_131" }, { 132, "MSG_B_132" },
        { 133, "MSG_B_133" }, { 134, "MSG_B_134" }, { 135, "MSG_B_135" }, { 136, "MSG_B_136" },
        { 137, "MSG_B_137" }, { 138, "MSG_B_138" }, { 139, "MSG_A_139" }, { 140, "MSG_B_140" },
        { 141, "MSG_B_141" }, { 142, "MSG_B_142" }, { 143, "MSG_B_143" }, { 200, "MSG_B_200" },
        { 201, "MSG_B_201" }, { 202, "MSG_B_130" }, { 203, "MSG_B_203" }, { 205, "MSG_B_205" },
        { 206, "MSG_B_206" },
    };

    private static readonly Dictionary<int, string> MessagesDefault = CreateDefaultMessages();

    private static Dictionary<int, string> CreateDefaultMessages()
    {
        Dictionary<int, string> messages = new Dictionary<int, string>(MessagesA);
        messages[108] = "MSG_0_108";
        messages[138] = "MSG_0_138";
        return messages;
    }

    internal static string LookupMessage(int code, string defaultText)
    {
        string message = defaultText;
        try
        {
            if (string.IsNullOrEmpty(_language))
            {
                try
                {
                    _language = Registry.GetValue(@"HKEY_CURRENT_USER\Software\Progress", "Language", string.Empty).ToString();
                }
                catch (Exception)
                {
                }

                if (string.IsNullOrEmpty(_language))
                {
                    try
                    {
                        _language = Registry.GetValue(@"HKEY_LOCAL_MACHINE\Software\Progress", "Language", string.Empty).ToString();
                    }
                    catch (Exception)
                    {
                    }

                    if (string.IsNullOrEmpty(_language))
                    {
                        _language = "Default";
                    }
                }
            }

            Dictionary<int, string> messages;
            if (_language.Equals(LanguageA))
            {
                messages = MessagesA;
            }
            else if (_language.Equals(LanguageB))
            {
                messages = MessagesB;
            }
            else
            {
                messages = MessagesDefault;
            }

            string found;
            if (messages.TryGetValue(code, out found))
            {
                message = found;
            }
        }
        catch (Exception)
        {
            message = defaultText;
        }

        return message.Replace(@"\n", Environment.NewLine);
    }

    internal static string ReadRegistryString(string subKey, string name, string defaultValue)
    {
        RegistryKey key = Registry.CurrentUser.OpenSubKey(subKey);
        if (key != null)
        {
            defaultValue = key.GetValue(name, defaultValue).ToString();
        }
        return defaultValue;
    }

    internal static int ReadRegistryInt(string subKey, string name, int defaultValue)
    {
        int value = defaultValue;
        RegistryKey key = Registry.CurrentUser.OpenSubKey(subKey);
        if (key != null)
        {
            value = Convert.ToInt32(key.GetValue(name, defaultValue));
        }
        return value;
    }

    internal static void WriteRegistryString(string subKey, string name, string value)
    {
        RegistryKey key = Registry.CurrentUser.CreateSubKey(subKey);
        if (key != null)
        {
            key.SetValue(name, value);
        }
    }

    internal static void WriteRegistryInt(string subKey, string name, int value)
    {
        RegistryKey key = Registry.CurrentUser.CreateSubKey(subKey);
        if (key != null)
        {
            key.SetValue(name, value);
        }
    }

    internal static string ReadAppString(string name, string defaultValue)
    {
        return ReadRegistryString(AppKey, name, defaultValue);
    }

    internal static string ReadSubKeyString(string subKey, string name, string defaultValue)
    {
        return ReadRegistryString(SubKeyRoot + subKey, name, defaultValue);
    }

    internal static int ReadAppInt(string name, int defaultValue)
    {
        return ReadRegistryInt(AppKey, name, defaultValue);
    }

    internal static void WriteAppString(string name, string value)
    {
        WriteRegistryString(AppKey, name, value);
    }

    internal static void WriteSubKeyString(string subKey, string name, string value)
    {
        WriteRegistryString(SubKeyRoot + subKey, name, value);
    }

    internal static void WriteAppInt(string name, int value)
    {
        WriteRegistryInt(AppKey, name, value);
    }

    internal static string FormatDisplayName(string name, string detail)
    {
        string result;
        if (detail.Trim().Length == 0)
        {
            result = "[NAME]".Replace("[NAME]", name);
        }
        else
        {
            result = "[NAME] ([DETAIL])".Replace("[DETAIL]", detail).Replace("[NAME]", name);
        }
        return result;
    }
}
