using System;
using System.IO;
using Xunit;

public class ProfileSettingsTests
{
    [Fact]
    public void LoadsTheDcFileAndDeletesItsFiles()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(dir);
        string line0 = Path.Combine(dir, "line0.txt");
        string line1 = Path.Combine(dir, "line1.txt");
        string head0 = Path.Combine(dir, "head0.txt");
        foreach (string f in new[] { line0, line1, head0 }) File.WriteAllText(f, "x");
        string dc = Path.Combine(dir, "job.dc");
        File.WriteAllText(dc, "[UnitPath]\nFilePath=Unit 7\n[LineFile]\nLineCount=2\nLineFile0=" + line0 + "\nLineFile1=" + line1 +
                              "\n[HeadFile]\nLineCount=1\nLineFile0=" + head0 + "\n");
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", dir);

        ProfileSettings settings = new ProfileSettings();
        settings.Load(dc);
        Assert.Equal("Unit 7", settings.GetTitle());
        Assert.Equal(new[] { line0, line1 }, settings.GetItems());

        settings.DeleteFiles();
        Assert.False(File.Exists(line0) || File.Exists(line1) || File.Exists(head0) || File.Exists(dc));
    }
}
