using Xunit;

namespace GSTBLL.Tests
{
    /// <summary>The GSTIN and PAN rules every push of GST_PushData_BLL checks its rows with.</summary>
    public class PushRuleTests
    {
        [Fact]
        public void Gstin_and_pan_checks_follow_their_patterns_state_and_pan()
        {
            GST_PushData_BLL push = new GST_PushData_BLL();

            Assert.True(push.CheckValidGSTIN("07AAACW1234A1Z5"));
            Assert.True(push.CheckValidGSTIN("07AAACW1234A1Z5", "07", "AAACW1234A"));
            Assert.False(push.CheckValidGSTIN("07aaacw1234a1z5"));
            Assert.False(push.CheckValidGSTIN("07AAACW1234A1Y5"));
            Assert.False(push.CheckValidGSTIN("07AAACW1234A1Z"));
            Assert.False(push.CheckValidGSTIN("07AAACW1234A1Z5", "09"));
            Assert.False(push.CheckValidGSTIN("07AAACW1234A1Z5", "", "AAACW1234B"));

            Assert.True(push.CheckValidPan("AAACW1234A"));
            Assert.False(push.CheckValidPan("AAACW12345"));
            Assert.False(push.CheckValidPan("AAACW1234"));
        }
    }
}
