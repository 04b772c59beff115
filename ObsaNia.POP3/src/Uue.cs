/*
 * Decodes uuencoded text. GetAllFiles scans line starts for "begin NNN " headers and returns a
 * UueFile with permissions, name, bytes and span for each block. Decode(string) decodes a bare
 * block. Both locate the data end with GetDataEnd and decode each line with DecodeLine.
 */
namespace ObsaNia.POP3 {
	using System;
	using System.Collections;
	using System.Text.RegularExpressions;

	internal class UueFile {
		public String FileName;
		public String FilePermissions;
		public byte[] Data;
		public int Start;
		public int End;
	}

	internal class Uue {
		// return size of decoded data
		private static int DecodeLine(byte[] b, int startB, string s, int startS) {
			// The first character holds the byte count plus 32, and each 4 further characters,
			// each minus 32, carry 3 bytes: 'M' means 45 bytes from 60 characters. Whole groups of
			// 3 are written, but only rawLength is returned, so extra bytes are overwritten by the
			// next line or dropped.
			int rawLength = s[startS] - 32;
			int startSI = startS + 1;
			int i;
			// magic. will not check borders
			for (i=startB;i<startB+rawLength;i+=3) {
				Byte b1 = (Byte)(s[startSI] - 32);
				Byte b2 = (Byte)(s[startSI + 1] - 32);
				Byte b3 = (Byte)(s[startSI + 2] - 32);
				Byte b4 = (Byte)(s[startSI + 3] - 32);
				Byte m1 = (Byte) ((b1 << 2) | ((b2 & 0x30) >> 4));
				Byte m2 = (Byte) (((b2 & 15) << 4) | ((b3 & 60) >> 2));
				Byte m3 = (Byte) (((b3 & 3) << 6) | (b4 & 0x3f));
				b[i] = m1;
				b[i+1] = m2;
				b[i+2] = m3;
				startSI += 4;
			}
			return rawLength;
		}

		/// <summary>
		/// Appends each line's bytes at copiedBytes. The loop stops once the next line would start
		/// at or past end, so the terminator line is never decoded.
		/// </summary>
		public static byte[] Decode(string s, int start, int end, string newLine) {
			byte[] buf = new byte[s.Length];
			int lineDataLength;
			int copiedBytes = 0;
			int position = start;
			while (true) {
				lineDataLength = DecodeLine(buf, copiedBytes, s, position);
				copiedBytes += lineDataLength;
				
				position = s.IndexOf(newLine, position);
				if (position == -1 || position + 2 >= end)
					break;
				position += newLine.Length;
			}

			byte[] ret = new byte[copiedBytes];
			Array.Copy(buf, 0, ret, 0, copiedBytes);
			return ret;
		}

		/// <summary>
		/// Returns the index of a lone '`' or '\'' line past its CRLF, or -1.
		/// </summary>
		private static int GetDataEnd(string s, int dataStart) {
			int p = s.IndexOf("\r\n`\r\n", dataStart);
			if (p == -1) { 
				p = s.IndexOf("\r\n'\r\n", dataStart);
			}
			if (p != -1) {
				p += 2;
			}
			return p;
		}

		/// <summary>
		/// With no terminator line, decoding runs to the string's end.
		/// </summary>
		public static byte[] Decode(string s) {
			int dataEnd = GetDataEnd(s, 0);
			if (dataEnd == -1) dataEnd = s.Length;
			return Decode(s, 0, dataEnd, "\r\n");
		}

		// begin 777 file
		// ....
		// `
		// end
		// 
		// begin .... will not check for file permissions
		public static ArrayList GetAllFiles(string s) {
			// Only line starts are tested. In "begin 644 a.txt\r\n", characters 6–8 are the
			// permissions and the name runs from 10 to the CRLF. After a block, scanning resumes
			// at the "end" line, which the next step skips. A block with no terminator stops the
			// scan.
			ArrayList d = new ArrayList();
			Regex expr = new Regex(@"^begin \d\d\d $");
			int p = 0;
			while (true) {
				if (p + 10 < s.Length) { // minimum length of string "begin mmm "
					string x = s.Substring(p, 10);
					if (expr.IsMatch(x)) {
						UueFile f;
						int dataStart = s.IndexOf("\r\n", p) + 2; 
						int dataEnd = GetDataEnd(s, dataStart);
						if (dataEnd == -1) break;

						f = new UueFile();
						f.FilePermissions = s.Substring(p + 6,3);
						f.FileName = s.Substring(p + 10,dataStart - p - 12);
						f.Data = Decode(s, dataStart, dataEnd, "\r\n");
						d.Add(f);
						f.Start = p;
						f.End = dataEnd + 3 + 2;
						p = dataEnd + 3;
					}
				}
				p = s.IndexOf("\r\n", p);
				if (p == -1) break;
				p += 2;
			}
			return d;
		}
	}
}
