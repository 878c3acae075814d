using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Xunit;

namespace R3755A_cs_sample.Tests
{
    public class ProgramTests
    {
        static readonly Type ProgramType = Type.GetType("R3755A_cs_sample.Program, R3755Acssample", true);
        static readonly Type SegType = Type.GetType("R3755A_cs_sample.BisApi+SourSeg, R3755Acssample", true);

        // Opens board 0 on the loopback address, sweeps 1-9 MHz logarithmically and prints the
        // log-magnitude trace: every point is a level in dB, and the crystal shows as a peak
        // followed by a dip well clear of the smooth background.
        [Fact]
        public void Main_PrintsTheLogMagnitudeSweepWithTheResonance()
        {
            var saved = Console.Out;
            var output = new StringWriter();
            Console.SetOut(output);
            try
            {
                ProgramType.Assembly.EntryPoint.Invoke(null, new object[] { new string[0] });
            }
            finally
            {
                Console.SetOut(saved);
            }
            var lines = output.ToString().Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
            Assert.Equal(401, lines.Length);
            var db = lines.Select(l => float.Parse(l, CultureInfo.CurrentCulture)).ToArray();
            Assert.All(db, v => Assert.InRange(v, -120f, 10f));
            // Deviation of each point from the line through its neighbours three points away.
            var dev = Enumerable.Range(3, db.Length - 6).Select(i => db[i] - (db[i - 3] + db[i + 3]) / 2).ToArray();
            Assert.True(dev.Max() > 6, "no resonance peak: " + dev.Max());
            Assert.True(dev.Min() < -3, "no antiresonance dip: " + dev.Min());
            Assert.True(Array.IndexOf(dev, dev.Max()) < Array.IndexOf(dev, dev.Min()));
        }

        // Main sends Marshal.SizeOf(SourSeg) bytes per segment, and the boards read 44-byte records
        // packed on 4 bytes: two doubles, three ints, four floats.
        [Fact]
        public void SourSeg_HasTheBoardRecordLayout()
        {
            Assert.Equal(44, Marshal.SizeOf(SegType));
            Assert.Equal(16, (int)Marshal.OffsetOf(SegType, "lngFtype"));
            Assert.Equal(24, (int)Marshal.OffsetOf(SegType, "lngPntN"));
            Assert.Equal(28, (int)Marshal.OffsetOf(SegType, "sngRbw"));
            Assert.Equal(40, (int)Marshal.OffsetOf(SegType, "sngStlTime"));
        }
    }
}
