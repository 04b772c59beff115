namespace ObsaNia.POP3 {
	using System;
	using System.Collections;
	using System.IO;
	using System.Text;

	// Reads a TNEF (application/ms-tnef, winmail.dat) stream: a signature, a key, then
	// attributes of level, id, length, data and checksum. The attachments it holds are
	// collected as TNEFAttachment items and can be saved to a folder.
	internal class TNEFParser {
		private const uint TnefSignature = 0x223E9F78;
		private const byte LevelAttachment = 0x02;
		private const ushort AttSubject = 0x8004;
		private const ushort AttAttachData = 0x800F;
		private const ushort AttAttachTitle = 0x8010;
		private const ushort AttAttachRendData = 0x9002;

		private BinaryReader reader_;
		private ArrayList attachments_ = new ArrayList();
		private string subject_ = "";
		private bool verbose_;

		public bool Verbose { get { return verbose_; } set { verbose_ = value; } }

		public bool OpenTNEFStream(byte[] bytes) {
			if (bytes == null || bytes.Length < 6) {return false;}
			reader_ = new BinaryReader(new MemoryStream(bytes));
			if (reader_.ReadUInt32() != TnefSignature) {return false;}
			reader_.ReadUInt16();
			return true;
		}

		public bool Parse() {
			TNEFAttachment current = null;
			Stream s = reader_.BaseStream;
			while (s.Length - s.Position >= 9) {
				byte level = reader_.ReadByte();
				ushort id = (ushort)(reader_.ReadUInt32() & 0xFFFF);
				int length = reader_.ReadInt32();
				if (length < 0 || length > s.Length - s.Position) {
					Utility.LogError("TNEF attribute length is out of the stream");
					return false;
				}
				byte[] data = reader_.ReadBytes(length);
				if (s.Length - s.Position >= 2) {reader_.ReadUInt16();}
				if (verbose_) {Utility.LogError("TNEF attribute " + id.ToString("X4") + " level " + level + " length " + length);}
				if (level != LevelAttachment) {
					if (id == AttSubject) {subject_ = GetString(data);}
					continue;
				}
				if (id == AttAttachRendData || current == null) {
					current = new TNEFAttachment();
					current.Subject = subject_;
					attachments_.Add(current);
				}
				if (id == AttAttachTitle) {
					current.FileName = GetString(data);
				}
				else if (id == AttAttachData) {
					current.FileContent = data;
					current.FileLength = data.Length;
				}
			}
			return true;
		}

		public ArrayList Attachments() {
			return attachments_;
		}

		public void SaveAttachments(string path) {
			foreach (TNEFAttachment attachment in attachments_) {
				if (attachment.FileContent == null || attachment.FileName == "") {continue;}
				File.WriteAllBytes(path + attachment.FileName, attachment.FileContent);
			}
		}

		private static string GetString(byte[] data) {
			return Encoding.Default.GetString(data).TrimEnd('\0');
		}
	}
}
