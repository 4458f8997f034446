// Stand-in for the Windows Script Host object model (COM library IWshRuntimeLibrary): the shell
// object that makes shortcuts. Save writes a Windows shortcut file (Shell Link format) that points
// at the target's local path and carries the description and the icon location.
using System;
using System.IO;
using System.Text;

namespace IWshRuntimeLibrary
{
    public interface IWshShortcut
    {
        string Description { get; set; }
        string IconLocation { get; set; }
        string TargetPath { get; set; }
        void Save();
    }

    public class WshShell
    {
        public object CreateShortcut(string PathLink)
        {
            return new WshShortcut(PathLink);
        }
    }

    internal class WshShortcut : IWshShortcut
    {
        private readonly string fullName;

        public WshShortcut(string fullName)
        {
            this.fullName = fullName;
        }

        public string Description { get; set; }
        public string IconLocation { get; set; }
        public string TargetPath { get; set; }

        public void Save()
        {
            const int HasLinkInfo = 0x2, HasName = 0x4, HasIconLocation = 0x40, IsUnicode = 0x80;
            byte[] volumeId = { 0x11, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, 0x10, 0, 0, 0, 0 };
            byte[] localBasePath = Encoding.Default.GetBytes((TargetPath ?? "") + "\0");
            const int linkInfoHeaderSize = 0x1C;
            int localBasePathOffset = linkInfoHeaderSize + volumeId.Length;
            int commonPathSuffixOffset = localBasePathOffset + localBasePath.Length;

            using (var w = new BinaryWriter(System.IO.File.Create(fullName)))
            {
                // header: size, class id, flags, attributes, three file times, size, icon index,
                // show command (normal window), hot key and reserved fields
                w.Write(0x4C);
                w.Write(new Guid("00021401-0000-0000-C000-000000000046").ToByteArray());
                w.Write(HasLinkInfo | HasName | HasIconLocation | IsUnicode);
                w.Write(0);
                w.Write(0L); w.Write(0L); w.Write(0L);
                w.Write(0); w.Write(0); w.Write(1);
                w.Write((short)0); w.Write((short)0); w.Write(0); w.Write(0);

                // link info: the target on a fixed local volume
                w.Write(commonPathSuffixOffset + 1);
                w.Write(linkInfoHeaderSize);
                w.Write(1);
                w.Write(linkInfoHeaderSize);
                w.Write(localBasePathOffset);
                w.Write(0);
                w.Write(commonPathSuffixOffset);
                w.Write(volumeId);
                w.Write(localBasePath);
                w.Write((byte)0);

                WriteString(w, Description);
                WriteString(w, IconLocation);
                w.Write(0);
            }
        }

        private static void WriteString(BinaryWriter w, string value)
        {
            value = value ?? "";
            w.Write((ushort)value.Length);
            w.Write(Encoding.Unicode.GetBytes(value));
        }
    }
}
