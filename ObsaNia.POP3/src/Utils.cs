/*
 * Static helpers that pull values out of raw MIME headers and bodies. The header getters find a
 * key by string search or regex and pass the result through Decode. Decode expands encoded words
 * "=?charset?Q|B?text?=" through DecodeIt, which uses GetByteArray for Q and base64 for B.
 * GetTextMessage and ReDo handle bodies, and HashAPOPLogin gives a lowercase MD5 hex digest.
 */
namespace ObsaNia.POP3 {
	using System;
	using System.Text;
	using System.Text.RegularExpressions;
	using System.Security.Cryptography; // for MD5
	using System.Collections;

	internal class Utils {
		public Utils() {
		}

		/// <summary>
		/// The body lies between the first blank line and the last "\r\n.\r\n". If either is
		/// missing, Substring throws and "" is returned. Only 8bit bodies are reread in their
		/// charset.
		/// </summary>
		public static string GetTextMessage(string sBuffer, string contentTransferEncoding, string charset) {
			try {
				int Start = sBuffer.IndexOf("\r\n\r\n") + 4;
				int End = sBuffer.LastIndexOf("\r\n.\r\n");
				if (contentTransferEncoding.IndexOf("8bit") != -1) 
					return Utils.ReDo(sBuffer.Substring(Start, End - Start), charset);
				else
					return sBuffer.Substring(Start, End - Start);
			}
			catch {return "";}
		}

		/// <summary>
		/// Turns the string back into bytes with the system default code page and reads those bytes
		/// in the named charset. A null or empty charset leaves the text as it is.
		/// </summary>
		public static string ReDo(string data, string charset) {

			if (charset == null || charset.Length == 0)	{
				return data;
			}
			byte[] utfByte = Encoding.Default.GetBytes(data);
			return new String(Encoding.GetEncoding(charset).GetChars(utfByte));
		}

		/// <summary>
		/// Quoted-printable decoding: "=XX" becomes byte 0xXX, "=" before CR is a soft break, and
		/// other characters become one byte each, so "A=3DB" yields 65, 61, 66. For non-hex such as
		/// "=ZZ", a literal 0x3D is added and j steps back so that "ZZ" is read as ordinary bytes.
		/// </summary>
		public static byte[] GetByteArray(string sString, string charset) {
			string[] sStrings = sString.Split('\n');
			ArrayList list = new ArrayList();
			for (int i=0; i < sStrings.Length; i++) {
				char[] sChars = sStrings[i].ToCharArray();
				for (int j=0; j < sChars.Length; j++) {
					if (sChars[j] == '=') {
						j++;
						if (sChars[j] != '\r') {
							string hex = new String(sChars, j, 2);
							try {
								list.Add(Convert.ToByte(hex, 16));
							}
							catch (FormatException) {
								hex = "3D";
								j -= 2;
								list.Add(Convert.ToByte(hex, 16));
							}
						}
						j++;
					}
					else {
						list.Add(Convert.ToByte(sChars[j]));
					}
				}
				// Split removed the '\n', so it is put back between lines unless the line ended in
				// the soft break "=\r". A hard break's '\r' was already copied.
				if (i < sStrings.Length - 1 && !sStrings[i].EndsWith("=\r")) {
					list.Add((byte)'\n');
				}
			}

			try {
				Byte[] ret = new Byte[list.Count];
				list.CopyTo(ret);
				return ret;
			}
			catch (Exception) {
				return null;
			}
		}

		/// <summary>
		/// Captures text after CRLF+key up to the next colon, then cuts back to before the last
		/// CRLF. "\r\nSubject: hi\r\nFrom" gives "hi", and folded lines in between are kept.
		/// </summary>
		public static string GetValueOfHeaderEx(string sKey, string sBuffer) {
			Regex header = new Regex("\\r\\n" + sKey + "(?<value>[^:]*)", RegexOptions.IgnoreCase | RegexOptions.Multiline | RegexOptions.Compiled);
			Match msg = header.Match(sBuffer);
			while (msg.Success) {
				string value = msg.Groups["value"].ToString().Trim();
				if (value.IndexOf("\r\n") != -1) value = value.Substring(0, value.LastIndexOf("\r\n"));
				return Decode(value.Replace("\r", ""));
			}
			return "";
		}

		/// <summary>
		/// Finds the key case-insensitively and takes the text from the next space to the end of
		/// that line. For "to: ", the value is reread by a regex that needs a CRLF before the key,
		/// so "Reply-To: " is not taken. If that regex fails, the first value stays.
		/// </summary>
		public static string GetValueOfHeader(string sKey, string sBuffer) {			
			sKey = sKey.ToLower();
			int startIndex = 0;
			int endIndex = 0;
			
			startIndex = sBuffer.ToLower().IndexOf(sKey);
			if (startIndex == -1) {return "";}
			
			startIndex = sBuffer.IndexOf(' ', startIndex);
			if (startIndex == -1) {return "";}
			endIndex = sBuffer.IndexOf("\r\n", startIndex);
			if (endIndex < 1) {return "";}
			string value = Decode(sBuffer.Substring(startIndex + 1, endIndex - startIndex - 1).Trim());
			if (sKey == "to: ") {
				Regex header = new Regex("\\r\\n" + sKey + "(?<value>.*)\\s*\\r\\n", RegexOptions.IgnoreCase | RegexOptions.Compiled);
				Match msg = header.Match(sBuffer);
				while (msg.Success) {
					return Decode(msg.Groups["value"].ToString().Trim());
				}
			}
			return value;
		}

		/// <summary>
		/// Takes the first token after CRLF+key, ending at a semicolon or whitespace:
		/// "Content-Type: text/plain; charset=x" gives "text/plain".
		/// </summary>
		public static string GetRegExValue(string sKey, string sBuffer) {
			Regex header = new Regex("\\r\\n" + sKey + "(?<value>[^;\\s\\r\\n]+)", RegexOptions.IgnoreCase | RegexOptions.Compiled);
			Match msg = header.Match(sBuffer);
			while (msg.Success) {
				return Decode(msg.Groups["value"].ToString().Trim());
			}
			return "";
		}

		/// <summary>
		/// Takes from the first '=' after the property to the end of the line and strips quotes:
		/// 'name="a.txt"' gives a.txt.
		/// </summary>
		public static string GetPropertyOfHeader(string sProperty, string sBuffer) {
			sProperty = sProperty.ToLower();
			int startIndex = 0;
			int endIndex = 0;
			startIndex = sBuffer.ToLower().IndexOf(sProperty);
			if (startIndex == -1) {return "";}
			startIndex = sBuffer.IndexOf('=', startIndex);
			endIndex = sBuffer.IndexOf("\r\n", startIndex + 1);
			if (endIndex == -1 || startIndex == -1) {return "";}
			string value = Decode(sBuffer.Substring(startIndex + 1, endIndex - startIndex - 1));
			return value.Replace("\"", "");
		}

		/// <summary>
		/// Skips separators after the key (anything but quotes, word characters and '-') and one
		/// optional quote, then reads up to a quote or line break. 'charset="utf-8"' gives utf-8.
		/// </summary>
		public static string GetIdenticalValueOfHeader(string sKey, string sBuffer) {
			Match match = Regex.Match(sBuffer, sKey + "(?<skip>[^\"'\\w-]*)[\"'\\r\\n\\t]?(?<value>[^\"'\\r\\n]+)",RegexOptions.IgnoreCase | RegexOptions.Compiled);
			if (match.Success) {
				return Decode(match.Groups["value"].Value);
			}
			return "";
		}

		/// <summary>
		/// "Q" means quoted-printable with '_' for space, and "B" means base64. Any other letter
		/// returns the text undecoded. The bytes are read in the named charset.
		/// </summary>
		private static string DecodeIt(string sCharset, string sCmd, string sSubject) {
			byte[] bytes;

			switch (sCmd) {
				case "Q":
					bytes = Utils.GetByteArray(sSubject.Replace('_', ' '), sCharset);
					break;
				case "B":
					bytes = Convert.FromBase64String(sSubject);
					break;
				default:
					return sSubject;
			}

			Encoding enc = Encoding.GetEncoding(sCharset);
			return enc.GetString(bytes);
		}

		/// <summary>
		/// Each match is plain text up to "=?", optionally followed by one encoded word whose
		/// decoded text is appended in place. "Re: =?utf-8?B?aGk=?=" gives "Re: hi". Empty matches
		/// add nothing.
		/// </summary>
		private static string Decode(string sString) {
			StringBuilder sb = new StringBuilder();
			Regex expr = new Regex("(?<unencoded>((?!=\\?).)*)?(?:=\\?(?<charset>.*?)\\?(?<cmd>\\w)\\?(?<subject>.*?)\\?=)?");
			foreach (Match m in expr.Matches(sString)) {
				if (m.Groups["unencoded"].Success) {
					sb.Append(m.Groups["unencoded"].Value);
				}
				if (m.Groups["charset"].Success && m.Groups["cmd"].Success && m.Groups["subject"].Success) {
					sb.Append(DecodeIt(
						m.Groups["charset"].Value,
						m.Groups["cmd"].Value,
						m.Groups["subject"].Value
					));
				}
			}
			return sb.ToString();
		}

		/// <summary>
		/// The digest is 32 lowercase hex digits with the dashes removed.
		/// </summary>
		public static string HashAPOPLogin(string login) {
			//Convert the input string to a byte array and compute the hash.
			byte[] data = System.Text.Encoding.ASCII.GetBytes(login);
			System.Security.Cryptography.MD5 md5 = new System.Security.Cryptography.MD5CryptoServiceProvider();
			byte[] result = md5.ComputeHash(data);

			return BitConverter.ToString(result).ToLower().Replace("-", "");
		}

	}
}
