/*
 * Decodes a binary logger data file into text lines of timestamped, scaled channel readings, using
 * per-channel calibration taken from a separate binary parameters file.
 * Translate_Binary_Data_to_ascii stores the paths and output mode in fields and validates them,
 * then calls ReadBinaryData. ReadBinaryData first calls SortParametersData to fill the calibration
 * fields, then walks the data bytes record by record and passes each reading to GetScaledData.
 * Output goes either to a StreamWriter or into outputData, which the entry method returns. Because
 * the state is held in instance fields, the parameter tables must be loaded before any reading is
 * scaled.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.IO;

namespace TranslateBinaryDataToAscii
{
    public class SmartDataClass
    {
        string binaryDataFilePath;
        string parameterFilePath;
        string outputFilePath;
        string outputData;
        bool IsOutputByFile;
        /// <summary>
        /// Per-channel tables indexed by the channel byte of a reading. SortParametersData fills
        /// entries 0 to 24, and ReadBinaryData rejects channels above 24 before they reach
        /// GetScaledData.
        /// </summary>
        byte[] scalingCode;
        long[] axbFullScale;
        byte[] axbDecPtSign;
        long[] axbOffset;
        /// <summary>
        /// Two-point calibration used by scaling code 3: a count and a percentage at a high point
        /// and at a low point, each a big-endian 16-bit value.
        /// </summary>
        long rhCalPCHi, rhCalCntHi;
        long rhCalPCLo, rhCalCntLo;

        public SmartDataClass()
        {
            scalingCode = new byte[27];
            axbFullScale = new long[27];
            axbDecPtSign = new byte[27];
            axbOffset = new long[27];
        }

        /// <summary>
        /// Validates in a fixed order, throwing on the first failure: an output path when writing
        /// to disk, then that the data file exists, then that the parameters file exists. On
        /// success it returns either a confirmation naming the output file or the whole decoded
        /// text.
        /// </summary>
        public string Translate_Binary_Data_to_ascii(string strFullPathToBiniaryData, string strFullPathToParametersFile, bool blnWrite_to_filesystem, string strFullPathForOutputFile = "")
        {
            string returnValue;

            try
            {

                returnValue = "";

                binaryDataFilePath = strFullPathToBiniaryData;

                parameterFilePath = strFullPathToParametersFile;

                IsOutputByFile = blnWrite_to_filesystem;

                outputFilePath = strFullPathForOutputFile;

                // An empty output path only matters in file mode, so string mode accepts the
                // default "" value.
                if (IsOutputByFile & string.IsNullOrEmpty(strFullPathForOutputFile))
                {
                    throw new Exception("Enter the output file path.");
                }

                if (!File.Exists(strFullPathToBiniaryData))
                {
                    throw new Exception(strFullPathToBiniaryData + " file not exists.");
                }

                if (!File.Exists(strFullPathToParametersFile))
                {
                    throw new Exception(strFullPathToParametersFile + " file not exists.");
                }

                if (ReadBinaryData() == true)
                {
                    if (IsOutputByFile == true)
                    {
                        returnValue = "'" + strFullPathForOutputFile + "' File Successfully Created.";
                    }
                    else
                    {
                        returnValue = outputData;
                    }
                }
                else
                {
                    // Returned only when ReadBinaryData reports false, which it does when
                    // SortParametersData returns false.
                    returnValue = "Output File Creation Failed.";
                }

            }
            catch (Exception ex)
            {
                // Clears the result, then rethrows, so decoding errors reach the caller as
                // exceptions rather than as a return message.
                returnValue = string.Empty; throw ex;
            }

            return returnValue;
        }

        /// <summary>
        /// Loads the parameters, takes a header line from a text-mode read of the data file, and
        /// then decodes the raw bytes. It returns true when decoding finishes; a short parameters
        /// or data file throws instead.
        /// </summary>
        bool ReadBinaryData()
        {
            long ActualValue;
            byte chan_number;
            byte[] data;
            string a_data = string.Empty;
            long data_idx, data_len, a_high_data, a_low_data;
            string datetime_str = string.Empty;
            int f;
            FileInfo fi;
            byte h, m, s, day, mon;
            long lngBinaryLength;
            bool returnValue = false;
            float fDataVal;
            byte year;
            string txt = string.Empty;
            bool reachedEnd, nextRecord;

            f = 1;

            if (SortParametersData() == false)
            {
                return returnValue;
            }

            // Reads the file in Visual Basic text mode, one field at a time, until a field is
            // non-empty and its first character code is above 63. That field, or the last field
            // read if none qualifies, becomes the header line of the output.
            FileSystem.FileOpen(f, binaryDataFilePath, OpenMode.Input);
            while (!FileSystem.EOF(f))
            {
                FileSystem.Input(f, ref txt);
                if (txt != string.Empty && Strings.Asc(txt) > 63)
                {
                    break;
                }
            }
            FileSystem.FileClose(f);

           

            fi = new FileInfo(binaryDataFilePath);
            lngBinaryLength = fi.Length;
            // The reader, the stream and the output writer are closed however decoding ends.
            using FileStream fs = new FileStream(binaryDataFilePath, FileMode.Open, FileAccess.Read);
            using BinaryReader br = new BinaryReader(fs);
            data = br.ReadBytes(Convert.ToInt32(lngBinaryLength));

            data_len = data.Length;
            data_idx = 0;
            // Scanning starts at index 6, so at least seven bytes are required, and the first six
            // bytes are never decoded.
            if (data_len < 7)
            {
                throw new Exception(binaryDataFilePath + " file is invalid.");
            }

            using StreamWriter MyFile = IsOutputByFile ? new StreamWriter(outputFilePath) : null;

            // In string mode, the header sits between two line breaks, and each later line is
            // prefixed with a line break.
            if (IsOutputByFile)
            {
                MyFile.WriteLine("\r\n" + txt + "\r\n");
            }
            else
            {
                outputData = "\r\n" + txt + "\r\n";
            }
            data_idx = 6;

            reachedEnd = false;
            // The outer loop skips bytes until it finds one equal to 30, which starts a record,
            // and stops at the end of the data.
            while (!reachedEnd)
            {
                if (data[(int)data_idx] != 30)
                {
                    data_idx = data_idx + 1;
                    if (data_idx >= data_len)
                    {
                        reachedEnd = true;
                    }
                    continue;
                }

                // When a record ends on byte 30, nextRecord lets the next timestamp be read at
                // once, without returning to the byte scan.
                nextRecord = true;
                while (nextRecord)
                {
                    nextRecord = false;
                    // A record whose timestamp, or the byte after it, lies past the end of the data
                    // is not decoded.
                    if (data_idx + 7 >= data_len)
                    {
                        reachedEnd = true;
                        break;
                    }
                    // Six bytes follow the 30: hour, minute, second, day, month and a two-digit
                    // year. The first out-of-range byte abandons the record, and the outer scan
                    // resumes at that byte, so a stray 30 inside the data is passed over.
                    data_idx = data_idx + 1;
                    h = data[(int)data_idx]; // hour
                    if (h <= 23)
                    {
                        data_idx = data_idx + 1;
                        m = data[(int)data_idx]; // minute
                        if (m <= 59)
                        {
                            data_idx = data_idx + 1;
                            s = data[(int)data_idx]; // second
                            if (s <= 59)
                            {
                                data_idx = data_idx + 1;
                                day = data[(int)data_idx];
                                if (day <= 31)
                                {
                                    data_idx = data_idx + 1;
                                    mon = data[(int)data_idx];
                                    if (mon <= 12)
                                    {
                                        data_idx = data_idx + 1;
                                        year = data[(int)data_idx];
                                        if (year <= 99)
                                        {
                                            // Lines are written one record late. The previous
                                            // record's line is flushed only when the next valid
                                            // timestamp arrives, and the last one after the loop.
                                            // A record with no readings leaves a_data empty and
                                            // produces no line.
                                            if (a_data != string.Empty)
                                            {
                                                if (IsOutputByFile)
                                                {
                                                    MyFile.WriteLine(datetime_str + a_data);
                                                }
                                                else
                                                {
                                                    outputData = outputData + "\r\n" + datetime_str + a_data;
                                                }
                                            }
                                            // Years below 90 map to the 2000s and the rest to the
                                            // 1900s: 5 gives 2005 and 95 gives 1995.
                                            string yr = year < 90 ? "20" + year.ToString("00") : "19" + year.ToString("00");
                                            // "#00" pads each part to two digits, so hour 7,
                                            // minute 5, second 9, day 3, month 4 and year 5 give
                                            // "07:05:09 03/04/2005 ".
                                            datetime_str = Strings.Format(h, "#00") + ":" + Strings.Format(m, "#00") + ":" + Strings.Format(s, "#00") + " " + Strings.Format(day, "#00") + "/" + Strings.Format(mon, "#00") + "/" + yr + " ";
                                            a_data = string.Empty;

                                            // Each reading is a byte 44 followed by channel, high
                                            // and low bytes. Any other byte ends the record; if
                                            // that byte is 30, another record follows directly.
                                            while (true)
                                            {
                                                data_idx = data_idx + 1;
                                                if (data[(int)data_idx] != 44)
                                                {
                                                    if (data[(int)data_idx] == 30)
                                                    {
                                                        nextRecord = true;
                                                    }
                                                    break;
                                                }

                                                // A reading cut off at the end of the data is
                                                // dropped.
                                                if (data_idx + 3 >= data_len)
                                                {
                                                    reachedEnd = true;
                                                    break;
                                                }

                                                data_idx = data_idx + 1;
                                                chan_number = data[(int)data_idx];

                                                // A channel above 24 ends the record. Readings
                                                // already collected are kept, and the outer scan
                                                // resumes from this byte.
                                                if (chan_number > 24)
                                                {
                                                    break;
                                                }

                                                data_idx = data_idx + 1;
                                                a_high_data = data[(int)data_idx];
                                                data_idx = data_idx + 1;
                                                a_low_data = data[(int)data_idx];

                                                // Big-endian 16-bit count: a high byte of 1 and a
                                                // low byte of 44 give 1*256 + 44 = 300.
                                                ActualValue = a_high_data * 256 + a_low_data;
                                                fDataVal = Convert.ToSingle(GetScaledData(chan_number, ActualValue));

                                                // Each reading appends two spaces, the channel
                                                // number, two spaces and the value with seven
                                                // integer and five decimal digits, so 10 becomes
                                                // "0000010.00000".
                                                a_data = a_data + "  " + Convert.ToString(chan_number) + "  " + Strings.Format(fDataVal, "0000000.00000") + " ";

                                                // Stops when no byte is left to hold another reading
                                                // marker.
                                                if (data_idx + 1 >= data_len)
                                                {
                                                    reachedEnd = true;
                                                    break;
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Flushes the line of the final record, which no later timestamp will trigger.
            if (a_data != string.Empty)
            {
                if (IsOutputByFile)
                {
                    MyFile.WriteLine(datetime_str + a_data);
                }
                else
                {
                    outputData = outputData + "\r\n" + datetime_str + a_data;
                }
            }

            returnValue = true;

            return returnValue;
        }

        /// <summary>
        /// Loads calibration from fixed offsets in the parameters file, which must hold at least
        /// 1873 bytes. Multi-byte values are big-endian, and each table gets 25 entries, for
        /// channels 0 to 24. It returns true or throws.
        /// </summary>
        bool SortParametersData()
        {
            bool returnValue = false;

            long idx;
            long i, byte_data_1, byte_data_2, byte_data_3;
            BinaryReader binaryReader;
            FileStream fileStream;
            FileInfo fileInfo;

            byte[] data;
            long lngBinaryLength;

            fileInfo = new FileInfo(parameterFilePath);

            lngBinaryLength = fileInfo.Length;

            fileStream = new FileStream(parameterFilePath, FileMode.Open, FileAccess.Read);
            binaryReader = new BinaryReader(fileStream);
            data = binaryReader.ReadBytes(Convert.ToInt32(lngBinaryLength));

            // The reader and stream are closed before throwing, because this method does not
            // dispose them through using.
            if (data.Length < 1873)
            {
                binaryReader.Close();
                fileStream.Close();
                throw new Exception(parameterFilePath + " file is invalid.");
            }

            // Bytes 0 to 7 hold the high-point count, the high-point percentage, the low-point
            // count and the low-point percentage, in that order.
            byte_data_1 = data[0];
            byte_data_2 = data[1];
            rhCalCntHi = byte_data_1 * 256 + byte_data_2;

            byte_data_1 = data[2];
            byte_data_2 = data[3];
            rhCalPCHi = byte_data_1 * 256 + byte_data_2;

            byte_data_1 = data[4];
            byte_data_2 = data[5];
            rhCalCntLo = byte_data_1 * 256 + byte_data_2;

            byte_data_1 = data[6];
            byte_data_2 = data[7];
            rhCalPCLo = byte_data_1 * 256 + byte_data_2;

            // scaling code
            idx = 960;
            // Bytes 960 to 984 hold one code per channel, which selects the branch taken in
            // GetScaledData.
            for (i = 0; i < 25; i++)
            {
                scalingCode[(int)i] = data[(int)idx];
                idx = idx + 1;
            }

            // axb full scale
            idx = 992;
            // Bytes 992 to 1066 hold three-byte values: bytes 0, 74 and 56 give 74*256 + 56 =
            // 19000.
            for (i = 0; i < 25; i++)
            {
                byte_data_1 = data[(int)idx];
                byte_data_2 = data[(int)(idx + 1)];
                byte_data_3 = data[(int)(idx + 2)];
                axbFullScale[(int)i] = byte_data_1 * 65536 + byte_data_2 * 256 + byte_data_3;
                idx = idx + 3;
            }

            // axb decimal point
            idx = 1072;
            // Bytes 1072 to 1096 hold a code per channel; GetScaledData maps codes 0 to 5 to a
            // divisor of 10 raised to that code.
            for (i = 0; i < 25; i++)
            {
                axbDecPtSign[(int)i] = data[(int)idx];
                idx = idx + 1;
            }

            // axb offset
            idx = 1104;
            // Bytes 1104 to 1153 hold two-byte offsets, which GetScaledData reads as
            // sign-magnitude values.
            for (i = 0; i < 25; i++)
            {
                byte_data_1 = data[(int)idx];
                byte_data_2 = data[(int)(idx + 1)];
                axbOffset[(int)i] = byte_data_1 * 256 + byte_data_2;
                idx = idx + 2;
            }

            binaryReader.Close();
            fileStream.Close();

            returnValue = true;

            return returnValue;
        }

        /// <summary>
        /// Converts a channel's raw count according to that channel's scaling code. The boxed
        /// result is an int, long, float or double depending on the branch taken, and the caller
        /// converts it to float. Codes the method does not handle give 0.
        /// </summary>
        object GetScaledData(int CurrentChannel, long ChannelData)
        {
            int i, diff_1, diff_2;
            float k, countAtZero, dec_pt_sign, scale = 0f, mx_b;
            long tableValue;
            object ScaledData;
            // Descending table for code 2, searched for the first entry at or below the count.
            float[] tbl_si507 =
            {
            9421F,
            9307F,
            9191F,
            9072F,
            8949F,
            8824F,
            8697F,
            8567F,
            8434F,
            8299F,
            8162F,
            8023F,
            7883F,
            7740F,
            7596F,
            7451F,
            7305F,
            7158F,
            7011F,
            6862F,
            6714F,
            6566F,
            6417F,
            6269F,
            6122F,
            5975F,
            5828F,
            5683F,
            5539F,
            5397F,
            5256F,
            5116F,
            4979F,
            4843F,
            4709F,
            4577F,
            4448F,
            4320F,
            4195F,
            4073F,
            3953F,
            3835F,
            3720F,
            3607F,
            3497F,
            3390F,
            3285F,
            3183F,
            3084F,
            2987F,
            2892F,
            2800F,
            2711F,
            2624F,
            2540F,
            2458F,
            2378F,
            2302F,
            2227F,
            2155F,
            2085F,
            2017F,
            1951F,
            1887F,
            1826F,
            1766F,
            1708F,
            1652F,
            1598F,
            1546F,
            1495F,
            1446F,
            1399F,
            1354F,
            1309F,
            1267F,
            1226F,
            1186F,
            1148F,
            1110F,
            1075F,
            1040F,
            1007F,
            974F,
            943F,
            913F,
            884F,
            856F,
            829F,
            803F,
            777F,
            753F,
            729F,
            707F,
            685F,
            663F,
            643F,
            623F,
            604F,
            585F,
            568F,
            550F,
            534F,
            518F,
            502F,
            487F,
            473F,
            459F,
            445F,
            432F,
            419F,
            407F,
            395F,
            384F,
            373F,
            362F,
            352F,
            342F,
            332F,
            323F,
            314F,
            305F,
            296F,
            287F
        };

            // Table for code 3, indexed by the integer part of a value clamped to 0 to 100 and
            // interpolated toward the next entry.
            float[] tbl_dhthi =
            {
            0F,
            1F,
            2F,
            2.6F,
            3.3F,
            3.9F,
            4.5F,
            5.2F,
            5.8F,
            6.4F,
            7.1F,
            7.7F,
            8.3F,
            9F,
            9.6F,
            10.2F,
            10.9F,
            11.4F,
            12.3F,
            13.3F,
            14.2F,
            15.1F,
            16.1F,
            17F,
            17.9F,
            18.9F,
            19.8F,
            20.7F,
            21.7F,
            22.6F,
            23.6F,
            24.5F,
            25.4F,
            26.3F,
            27.3F,
            28.2F,
            29.2F,
            30.1F,
            31F,
            32F,
            32.9F,
            34.1F,
            35.4F,
            36.6F,
            37.9F,
            39.1F,
            40.4F,
            41.6F,
            42.9F,
            44.3F,
            45.8F,
            47.4F,
            48.9F,
            50.4F,
            52F,
            53.5F,
            55.1F,
            56.4F,
            57.5F,
            58.5F,
            59.5F,
            60.5F,
            61.6F,
            62.6F,
            63.6F,
            64.7F,
            65.7F,
            66.7F,
            67.8F,
            68.8F,
            69.8F,
            70.9F,
            71.9F,
            72.9F,
            74F,
            75F,
            76.2F,
            77.3F,
            78.5F,
            79.7F,
            80.9F,
            82F,
            83.2F,
            84.4F,
            85.6F,
            86.7F,
            87.7F,
            88.7F,
            89.7F,
            90.7F,
            91.7F,
            92.7F,
            93.7F,
            94.7F,
            95.7F,
            96.4F,
            97.1F,
            97.9F,
            98.6F,
            99.3F,
            100F,
            100F,
            100F,
            100F,
            100F
        };

            ScaledData = 0;

            scale = scalingCode[CurrentChannel];

            // Codes 0 and 1 read the count as sign-magnitude: above 32767, the top bit means
            // negative, so 32773 becomes -(32773 - 32768) = -5.
            if (scale == 0)
            {
                // ENGINUITY
                if (ChannelData > 32767)
                {
                    ChannelData = ChannelData - 32768;
                    ScaledData = ChannelData * -1;
                }
                else
                {
                    ScaledData = ChannelData;
                }
            }
            else if (scale == 1)
            {
                // AXB
                long full_scale = axbFullScale[CurrentChannel];
                float dec_pt = axbDecPtSign[CurrentChannel];
                float axb_off = axbOffset[CurrentChannel];
                float value;

                if (ChannelData > 32767)
                {
                    ChannelData = ChannelData - 32768;
                    value = ChannelData * -1;
                }
                else
                {
                    value = ChannelData;
                }

                // The offset follows the same sign-magnitude rule as the count.
                if (axb_off > 32767)
                {
                    axb_off = axb_off - 32768;
                    axb_off = axb_off * -1;
                }
                value = value - axb_off;
                // The result is (value - offset) * full scale / 19000 / 10^code. For example,
                // count 1100, offset 100, full scale 19000 and code 2 give 1000 * 1 * 0.01 = 10.
                mx_b = full_scale / 19000F;

                // Codes outside 0 to 5 fall back to a divisor of 1.
                if (dec_pt == 0)
                {
                    dec_pt_sign = 1F;
                }
                else if (dec_pt == 1)
                {
                    dec_pt_sign = 1F / 10F;
                }
                else if (dec_pt == 2)
                {
                    dec_pt_sign = 1F / 100F;
                }
                else if (dec_pt == 3)
                {
                    dec_pt_sign = 1F / 1000F;
                }
                else if (dec_pt == 4)
                {
                    dec_pt_sign = 1F / 10000F;
                }
                else if (dec_pt == 5)
                {
                    dec_pt_sign = 1F / 100000F;
                }
                else
                {
                    dec_pt_sign = 1F;
                }

                mx_b = mx_b * dec_pt_sign;

                ScaledData = mx_b * value;
            }
            else if (scale == 2)
            {
                // SI507
                i = 0;

                // A count at or above the first entry returns -21 at once. A count below the last
                // entry, at index 123, returns 102. Otherwise the loop stops at the first entry at
                // or below the count.
                do
                {
                    tableValue = (long)Math.Round(tbl_si507[i]);
                    if (tableValue <= ChannelData & i == 0)
                    {
                        ScaledData = -21d;
                        return ScaledData;
                    }
                    else
                    {
                        if (tableValue <= ChannelData)
                        {
                            break;
                        }
                        else
                        {
                            if (i > 122)
                            {
                                ScaledData = 102d;
                                return ScaledData;
                            }
                            else
                            {
                                i = i + 1;
                            }
                        }
                    }
                }
                while (tableValue > ChannelData);

                // Interpolates between entry i-1 and entry i, so the result runs from i-21 down to
                // i-20. For count 9000, i is 4, diff_1 = 9072 - 8949 = 123, diff_2 = 51, k ≈
                // 0.415, and the result is about -16.41.
                diff_1 = (int)Math.Round(tbl_si507[i - 1] - tbl_si507[i]);
                diff_2 = (int)Math.Round(ChannelData - tbl_si507[i]);
                k = (float)diff_2 / (float)diff_1;
                if (ChannelData >= 6714L)
                {
                    ScaledData = i - 20 - k;
                }
                else if (ChannelData < 6714L)
                {
                    ScaledData = i - 20 - k;
                }
            }
            else if (scale == 3)
            {
                // DH THI
                float m, c;
                float b, val;

                // This is the two-point calibration line. b is the counts per unit of percentage,
                // and countAtZero is the count at 0 percent.
                m = (rhCalCntHi - rhCalCntLo);
                c = (rhCalPCHi - rhCalPCLo);
                b = m / c;

                countAtZero = rhCalCntLo - b * rhCalPCLo;

                // With counts 2000 and 1000 at 90 and 10 percent, b = 12.5 and countAtZero = 875.
                // A count of 5050 then gives (5050 - 875) / 12.5 / 10 = 33.4.
                val = (ChannelData - countAtZero) / b / 10F;
                if (val > 100)
                {
                    val = 100;
                }

                if (val < 0)
                {
                    val = 0;
                }

                // Conversion.Int takes the integer part, so 33.4 uses entry 33 (26.3) plus 0.4
                // times the three-decimal gap to entry 34 (1.0), giving 26.7.
                mx_b = tbl_dhthi[(int)Math.Round(Conversion.Int(val))];
                scale = Convert.ToSingle(Strings.Format(tbl_dhthi[Convert.ToInt32(Math.Round(Conversion.Int(val) + 1))] - tbl_dhthi[(int)Math.Round(Conversion.Int(val))], "0.000"));

                ScaledData = mx_b + scale * (val - Conversion.Int(val));

                // ScaledData is an object here, so the clamp to 0 to 100 uses Visual Basic's
                // late-bound comparisons.
                if (Operators.ConditionalCompareObjectLess(ScaledData, 0, false))
                {
                    ScaledData = 0;
                }
                else if (Operators.ConditionalCompareObjectGreater(ScaledData, 100, false))
                {
                    ScaledData = 100;
                }
            }
            else if (scale == 4)
            {
                // ER35
                ScaledData = ChannelData;
            }
            else
            {
                ScaledData = 0;
            }
            return ScaledData;
        }
    }

}
