using System;
using System.IO;
using Xunit;

public class EncodeFileTests
{
    // clsMarsPGP.EncryptFile calls EncodeFile and turns a throw into its own error. The PGP SDK is a
    // native Windows library, so here the first toolkit call fails, before any file is written.
    [Fact]
    public void EncodeFileWithoutTheToolkitThrowsBeforeWritingOutput()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        string input = Path.Combine(dir, "report.pdf"), output = Path.Combine(dir, "report.pgp");
        File.WriteAllText(input, "report");

        var ex = Assert.Throws<DllNotFoundException>(() => new PGPEncode.PGPEncode().EncodeFile(
            input, output, "bob", Path.Combine(dir, "pubring.pkr"), Path.Combine(dir, "secring.skr")));

        Assert.Contains("pgpsdk", ex.Message);
        Assert.False(File.Exists(output));
        Directory.Delete(dir, true);
    }
}
