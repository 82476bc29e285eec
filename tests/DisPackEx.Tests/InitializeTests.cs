using System.Collections;
using DispackExWrap;
using Xunit;

public class InitializeTests
{
    [Fact]
    public void LookupBeforeLoadReturns900001()
    {
        var wrap = new BasicAccessWrap();
        Assert.Equal(900001, wrap.GetICD10EntryNameChapter(new ArrayList()));
    }
}
