/*
 * One MIME part built from its raw text. After the base constructor parses the header, this
 * constructor reads the file name, disposition and content ID. It then either recurses into a
 * multipart body through ParseEmail or decodes the body into Data_ by transfer encoding: base64,
 * quoted-printable, 8bit, uuencode or raw. TextBody and HtmlBody read Data_ back in the header
 * charset, and Save, GetStream and ExtractTNEFAttachments hand the bytes on.
 */
namespace ObsaNia.POP3 {
	using System;
	using System.Collections;
	using System.IO;
	using System.Text;

	public class Attachment : EmailCore {
		private int EstimatedSize_;
		public int EstimatedSize { get { return EstimatedSize_;}}

		private string FileName_;
		public string FileName { get { return FileName_;}}

		private string ContentDisposition_;
		public string ContentDisposition { get { return ContentDisposition_;} }

		private bool IsFileAttachment_;
		public bool IsFileAttachment { get {return IsFileAttachment_;} }

		private string ContentID_;
		public string ContentID { get { return ContentID_;} }

		private byte[] Data_;
		public byte[] Data { get { return Data_;} }

		/// <summary>
		/// Only non-file text/plain parts return text, decoded with the Charset that the base
		/// constructor read.
		/// </summary>
		public string TextBody {
			get {
				if (IsFileAttachment_) {
					return null;
				}
				if (ContentType.ToLower().IndexOf("text/plain") != -1) {
					return Encoding.GetEncoding(Charset).GetString(Data_);
				}
				return null;
			}
		}

		public string HtmlBody {
			get {
				if (IsFileAttachment_) {
					return null;
				}
				if (ContentType.ToLower().IndexOf("text/html") != -1) {
					Encoding encod = Encoding.GetEncoding(Charset);
					return encod.GetString(Data_);
				}
				return null;
			}
		}

		/// <summary>
		/// Returns true only for an application/ms-tnef part whose bytes the parser opens and finds
		/// files in, which are saved under Path. A missing trailing backslash is added first.
		/// </summary>
		public bool ExtractTNEFAttachments(string Path) 
		{	
			if(ContentType.ToLower().IndexOf("application/ms-tnef") == -1)
				return false;

			if (!Path.EndsWith(@"\")) {Path += @"\";}
				
			TNEFParser parser = new TNEFParser();
			if(parser.OpenTNEFStream(Data_))
			{
				parser.Verbose = true;
				parser.Parse();
				if(parser.Attachments().Count > 0)
				{
					parser.SaveAttachments(Path);
					return true;
				}
			}
			return false;
		}


		/// <summary>
		/// The disposition's filename= is used only when no name= exists, and only that case marks
		/// the part as a file here.
		/// </summary>
		internal Attachment(string buffer) : base(buffer) {

			FileName_ = Utils.GetPropertyOfHeader("name=", Header_);
			ContentDisposition_ = Utils.GetRegExValue("Content-Disposition: ", Header_);
			ContentID_ = Utils.GetValueOfHeader("Content-ID: ", Header_);

			if (ContentDisposition_.ToLower().IndexOf("attachment") != -1 && FileName_  == "") {
				FileName_ = Utils.GetPropertyOfHeader("filename=", Header_);
				IsFileAttachment_ = true;
			}

			// Multipart parts parse their children with "--" plus the boundary parameter as the
			// delimiter.
			if (ContentType.ToLower().IndexOf("multipart") != -1) {
				IsAnyAttachments_ = true;
				ParseEmail(buffer, "--" + Utils.GetIdenticalValueOfHeader("boundary", Header_));
			}
			else {
				if (ContentType.ToLower().IndexOf("application") != -1) { 
					IsAnyAttachments_ = true;
					// For application types a missing blank line is an error. '.' is not in the
					// base64 alphabet, so it is removed before decoding. 7bit or unknown encodings
					// keep the raw text as default-code-page bytes, and only 7bit marks a file.
					int StartIndex = buffer.IndexOf("\r\n\r\n");
					if (StartIndex == -1) {
						throw new Exception("begin of MIME body is not found");
					}
					StartIndex += 4;
					if (ContentTransferEncoding.ToLower().IndexOf("base64") != -1) {
						Data_ = Convert.FromBase64String(buffer.Substring(StartIndex).Replace(".", ""));
						IsFileAttachment_ = true;
					}
					else if (ContentTransferEncoding.ToLower().IndexOf("quoted-printable") != -1) {
						Data_ = Utils.GetByteArray(buffer.Substring(StartIndex), Charset);
					}
					else if (ContentTransferEncoding.ToLower().IndexOf("8bit") != -1) {
						Data_ = Encoding.Default.GetBytes(Utils.ReDo(buffer.Substring(StartIndex), Charset));
					}
					else {
						if (ContentTransferEncoding.ToLower().IndexOf("7bit") != -1) {
							IsFileAttachment_ = true;
						}
						Data_ = Encoding.Default.GetBytes(buffer.Substring(StartIndex));
					}
				}
				else {
					// Inline disposition, and image, audio or video types, count as attachments.
					// The media types also count as files.
					if (ContentDisposition_.ToLower() == "inline") {
						IsAnyAttachments_ = true;
					}
					if (ContentType.ToLower().IndexOf("image") != -1 || ContentType.ToLower().IndexOf("audio") != -1 || ContentType.ToLower().IndexOf("video") != -1) {
						IsAnyAttachments_ = true;
						IsFileAttachment_ = true;
					}
					
					// With no blank line, StartIndex becomes -1+4 = 3. The last branch checks for
					// 3 so that the empty Data_ is kept.
					int StartIndex = buffer.IndexOf("\r\n\r\n");
					if (StartIndex == -1) {
						Data_ = Encoding.Default.GetBytes("");
					}
					StartIndex += 4;
					if (ContentTransferEncoding.ToLower().IndexOf("base64") != -1) {
						string tempStr = buffer.Substring(StartIndex);
						// Base64 text stops before a following "\r\n--" delimiter line.
						if (tempStr.IndexOf("\r\n--") != -1) {tempStr = tempStr.Substring(0, tempStr.IndexOf("\r\n--"));}
						Data_ = Convert.FromBase64String(tempStr);
					}
					else if (ContentTransferEncoding.ToLower().IndexOf("quoted-printable") != -1) {
						Data_ = Utils.GetByteArray(buffer.Substring(StartIndex), Charset);
					}
					else if (ContentTransferEncoding.ToLower().IndexOf("8bit") != -1) {
						Data_ = Encoding.Default.GetBytes(Utils.ReDo(buffer.Substring(StartIndex), Charset));
					}
					else if (ContentType.ToLower() == "message/rfc822") {
						IsAnyAttachments_ = true;
						IsFileAttachment_ = false;
					}
					else if (ContentTransferEncoding == "Uuencode") {
						// Only the first uuencoded file and its name are kept.
						ArrayList list = Uue.GetAllFiles(buffer);
						foreach (UueFile file in list) {
							Data_ = file.Data;
							IsAnyAttachments_ = true;
							IsFileAttachment_ = true;
							FileName_ = file.FileName;
							break;
						}
					}
					else if (StartIndex != 3) {
						Data_ = Encoding.Default.GetBytes(buffer.Substring(StartIndex));
					}
				}
				// Multipart parts skip this, so their EstimatedSize stays 0.
				EstimatedSize_ = Data_ == null ? 0 : Data_.Length;
			}
			// Any part with a file name counts as a file, and any type containing "text" counts
			// toward IsAnyAttachments.
			if (IsFileAttachment_ == false && FileName_.Length > 0) {IsFileAttachment_ = true;}
			if (ContentType.IndexOf("text") != -1) {IsAnyAttachments_ = true;}
		}

		/// <summary>
		/// File.Create replaces an existing file. Save and GetStream both need Data_ to be set.
		/// </summary>
		public void Save(string FileName) {
			FileStream fStream = File.Create(FileName);
			fStream.Write(Data_, 0, Data_.Length);
			fStream.Close();
		}

		public Stream GetStream() {
			return new MemoryStream(Data_, 0 , Data_.Length);
		}
	}
}
