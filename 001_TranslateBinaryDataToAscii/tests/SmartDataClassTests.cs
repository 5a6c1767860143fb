/*
 * Exercises SmartDataClass.Translate_Binary_Data_to_ascii by writing a binary data file (an ASCII
 * header line, then records) and a parameter file into a fresh temporary directory, then comparing
 * the returned or written text line by line. Params and Binary both save through Write, so each
 * test's data.bin and params.bin land in that instance's own directory. In these inputs a record
 * is marker 30, a six-byte timestamp, then one or more readings of 44, channel and a big-endian
 * 16-bit value.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Xunit;

namespace TranslateBinaryDataToAscii.Tests
{
    public class SmartDataClassTests : IDisposable
    {
        const string Header = "DATAHOG 123456789012";
        /// <summary>
        /// xUnit builds a new instance for every test, so each test gets its own directory and the
        /// fixed file names never collide.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "sdc-" + Guid.NewGuid().ToString("N"));

        public SmartDataClassTests()
        {
            Directory.CreateDirectory(dir);
            // The expected strings use '.' as the decimal separator, so the culture is pinned to
            // keep them independent of the machine's settings.
            CultureInfo.CurrentCulture = CultureInfo.InvariantCulture;
        }

        /// <summary>
        /// The recursive delete also removes the input and output files a test left behind.
        /// </summary>
        public void Dispose() => Directory.Delete(dir, true);

        // Parameter file: RH calibration (count hi 2200, % hi 90, count lo 600, % lo 10) and,
        // per channel, scaling code, 24-bit full scale, decimal-point code and 16-bit offset.
        string Params(int length, params (int ch, byte code, int fullScale, byte dec, int offset)[] chans)
        {
            // Bytes not set below stay zero, so unlisted channels have scaling code 0. The length
            // argument lets a test make a file one byte too short.
            var p = new byte[length];
            new byte[] { 0x08, 0x98, 0, 90, 0x02, 0x58, 0, 10 }.CopyTo(p, 0);
            foreach (var c in chans)
            {
                // Each table is indexed by channel. For example, channel 24 with full scale 95000
                // (0x017318) writes 0x01, 0x73 and 0x18 at 1064, 1065 and 1066.
                p[960 + c.ch] = c.code;
                p[992 + 3 * c.ch] = (byte)(c.fullScale >> 16);
                p[993 + 3 * c.ch] = (byte)(c.fullScale >> 8);
                p[994 + 3 * c.ch] = (byte)c.fullScale;
                p[1072 + c.ch] = c.dec;
                p[1104 + 2 * c.ch] = (byte)(c.offset >> 8);
                p[1105 + 2 * c.ch] = (byte)c.offset;
            }
            return Write("params.bin", p);
        }

        /// <summary>
        /// The header is followed by CRLF, which the expected output shows as the header line
        /// framed by empty lines.
        /// </summary>
        string Binary(params byte[] records) =>
            Write("data.bin", Encoding.ASCII.GetBytes(Header + "\r\n").Concat(records).ToArray());

        string Write(string name, byte[] bytes)
        {
            var path = Path.Combine(dir, name);
            File.WriteAllBytes(path, bytes);
            return path;
        }

        /// <summary>
        /// StringSplitOptions.None keeps empty entries, so the blank lines around the header appear
        /// as "" in the expected arrays.
        /// </summary>
        static string[] Lines(string text) => text.Split(new[] { "\r\n" }, StringSplitOptions.None);

        [Fact]
        public void Translates_records_to_a_file_and_to_text()
        {
            // Channels 3 and 24 use code 1, where full scale over 19000 gives the multiplier (1
            // and 5). Channel 0 uses code 4, which passes the raw count through.
            var par = Params(1873, (3, 1, 19000, 2, 0), (24, 1, 95000, 3, 0), (0, 4, 0, 0, 0));
            var bin = Binary(
                30, 7, 5, 9, 31, 12, 90, 44, 3, 0x04, 0xD2, 44, 0, 1, 44, // 1234 -> 12.34; 300 raw
                30, 23, 59, 0, 1, 1, 6, 44, 24, 0x07, 0xD0);            // 2000 * 5 / 1000 = 10
            var expected = new[] // two-digit years: 90 -> 1990, 6 -> 2006
            {
                "", Header, "",
                "07:05:09 31/12/1990   3  0000012.34000   0  0000300.00000 ",
                "23:59:00 01/01/2006   24  0000010.00000 ",
            };
            var output = Path.Combine(dir, "out.txt");

            // The same inputs are translated twice: once to a file, where only a status message
            // comes back, and once to returned text. Both must give the same lines.
            var message = new SmartDataClass().Translate_Binary_Data_to_ascii(bin, par, true, output);

            Assert.Equal("'" + output + "' File Successfully Created.", message);
            Assert.Equal(expected, File.ReadAllLines(output));
            Assert.Equal(expected, Lines(new SmartDataClass().Translate_Binary_Data_to_ascii(bin, par, false)));
        }

        // Channel 0 parameters: full scale 38000 (x2), decimal code 2 (x0.01), offset 34.
        [Theory]
        [InlineData(0, 0x8005, "-0000005.00000")] // signed raw: 32773 -> -(32773 - 32768)
        [InlineData(1, 1234, "0000024.00000")]    // (1234 - 34) * 38000/19000 * 0.01
        [InlineData(2, 5151, "0000010.75000")]    // between 5256 (i 30) and 5116 (i 31): 31 - 20 - 35/140
        [InlineData(3, 2500, "0000007.40000")]    // 20 counts/%, 400 at 0%: index 10.5 -> 7.1 + 0.6 * 0.5
        [InlineData(4, 40000, "0040000.00000")]   // raw, no sign flag
        [InlineData(7, 1234, "0000000.00000")]    // unknown code
        public void Scales_a_reading_by_the_channel_scaling_code(byte code, int raw, string expected)
        {
            var par = Params(1873, (0, code, 38000, 2, 34));
            // The timestamp bytes 1, 2, 3, 4, 5, 23 give 01:02:03 04/05/2023. The raw value is
            // split high byte first.
            var bin = Binary(30, 1, 2, 3, 4, 5, 23, 44, 0, (byte)(raw >> 8), (byte)raw);

            var lines = Lines(new SmartDataClass().Translate_Binary_Data_to_ascii(bin, par, false));

            // Only the last line holds the reading; the lines before it are the header block.
            Assert.Equal("01:02:03 04/05/2023   0  " + expected + " ", lines.Last());
        }

        // Field 0..5 = hour, minute, second, day, month, year; each gets its first invalid value.
        [Theory]
        [InlineData(0, 24)]
        [InlineData(1, 60)]
        [InlineData(2, 60)]
        [InlineData(3, 32)]
        [InlineData(4, 13)]
        [InlineData(5, 100)]
        public void Skips_a_record_whose_timestamp_is_out_of_range(int field, byte bad)
        {
            var stamp = new byte[] { 1, 2, 3, 4, 5, 6 };
            // Only the middle record's timestamp is corrupted. Its valid neighbours (readings 1
            // and 3) must still appear, which shows that decoding recovers at the next record.
            stamp[field] = bad;
            var par = Params(1873, (0, 4, 0, 0, 0));
            var bin = Binary(new byte[] { 30, 10, 0, 0, 1, 1, 20, 44, 0, 0, 1, 30 }
                .Concat(stamp).Concat(new byte[] { 44, 0, 0, 2, 30, 11, 0, 0, 1, 1, 20, 44, 0, 0, 3 }).ToArray());

            var lines = Lines(new SmartDataClass().Translate_Binary_Data_to_ascii(bin, par, false));

            Assert.Equal(new[]
            {
                "", Header, "",
                "10:00:00 01/01/2020   0  0000001.00000 ",
                "11:00:00 01/01/2020   0  0000003.00000 ",
            }, lines);
        }

        // The data is cut at every byte of a second record: after its marker, inside its
        // timestamp and inside its reading. The whole first record is still written.
        [Fact]
        public void Writes_the_whole_records_of_data_that_ends_inside_a_record()
        {
            var par = Params(1873, (0, 4, 0, 0, 0));
            var records = new byte[] { 30, 10, 0, 0, 1, 1, 20, 44, 0, 0, 1, 30, 11, 0, 0, 1, 1, 20, 44, 0, 0 };
            // Length 12 is the complete first record (11 bytes) plus the next marker. Length 21
            // stops one byte before the second reading ends, so no cut completes the second
            // record.
            for (int length = 12; length <= records.Length; length++)
            {
                var bin = Binary(records.Take(length).ToArray());

                var lines = Lines(new SmartDataClass().Translate_Binary_Data_to_ascii(bin, par, false));

                Assert.Equal(new[] { "", Header, "", "10:00:00 01/01/2020   0  0000001.00000 " }, lines);
            }
        }

        // Lengths: -1 = file missing; 6 and 1872 are one byte short of the minimum.
        [Theory]
        [InlineData(true, 30, 1873, "Enter the output file path.")]
        [InlineData(false, -1, 1873, "{bin} file not exists.")]
        [InlineData(false, 30, -1, "{par} file not exists.")]
        [InlineData(false, 6, 1873, "{bin} file is invalid.")]
        [InlineData(false, 30, 1872, "{par} file is invalid.")]
        public void Rejects_bad_arguments_and_files(bool toFile, int binLength, int parLength, string message)
        {
            // Both paths are fixed up front, so the expected message can name them even when the
            // file is never created.
            var bin = Path.Combine(dir, "data.bin");
            var par = Path.Combine(dir, "params.bin");
            if (binLength >= 0)
                File.WriteAllBytes(bin, File.ReadAllBytes(Binary(30, 1, 2, 3, 4, 5, 6, 44, 0, 0, 1)).Take(binLength).ToArray());
            if (parLength >= 0)
                Params(parLength);

            // Assert.Throws matches the exact type, so the method must throw plain Exception. The
            // empty output path only matters when toFile is true.
            var ex = Assert.Throws<Exception>(() => new SmartDataClass().Translate_Binary_Data_to_ascii(bin, par, toFile, ""));

            Assert.Equal(message.Replace("{bin}", bin).Replace("{par}", par), ex.Message);
        }
    }
}
