using Xunit;
namespace IfcConverter.Tests
{
    public class SmokeTests
    {
        [Fact]
        public void Houkou_order() { Assert.Equal(1, (int)Houkou.xz_y); }
    }
}
