using PGPNET;
using Xunit;

public class PgpErrorsTests
{
    // PGPEncode branches on these after every toolkit call: only 0 means success.
    [Fact]
    public void OnlyZeroIsNotAnError()
    {
        Assert.False(pgpErrors.IsPGPError((PGPError)0));
        Assert.True(pgpErrors.IsntPGPError((PGPError)0));
        Assert.True(pgpErrors.IsPGPError((PGPError)(-11976)));
        Assert.False(pgpErrors.IsntPGPError((PGPError)(-11976)));
    }
}
