/*
 * Tests two helpers of the part's DnsPlus: a DnsServIP value set through one instance is read back
 * from a fresh one, and string2lptstr narrows a string into bytes and terminates it.
 */
extern alias part;
using Xunit;

namespace DnsPlus.Tests
{
    public unsafe class DnsPlusHelperTests : part::DnsPlus
    {
        [Fact]
        public void DnsServIP_set_on_one_instance_is_read_from_another()
        {
            new part::DnsPlus().DnsServIP = "127.0.0.1";

            Assert.Equal("127.0.0.1", new part::DnsPlus().DnsServIP);
        }

        [Fact]
        public void string2lptstr_writes_low_bytes_then_a_terminator()
        {
            sbyte[] buffer = { 9, 9, 9, 9 };
            fixed (sbyte* p = buffer)
            {
                // U+0142 keeps only its low byte, 0x42, and the fourth slot, preset to 9, receives
                // the terminator.
                string2lptstr("a\u0142c", p);
            }
            Assert.Equal(new sbyte[] { (sbyte)'a', 0x42, (sbyte)'c', 0 }, buffer);

            fixed (sbyte* p = buffer)
            {
                string2lptstr("", p);
            }
            Assert.Equal(new sbyte[] { 0, 0x42, (sbyte)'c', 0 }, buffer);
        }
    }
}
