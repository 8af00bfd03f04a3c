/// <summary>
/// The program's message lookup under the name part 001 calls it by (part 001, which has its own
/// RegistryHelper, reaches RegistryHelper.LookupMessage through this name).
/// </summary>
internal static class Translation
{
    internal static string GetString(int code, string defaultText)
    {
        return RegistryHelper.LookupMessage(code, defaultText);
    }
}
