// Stand-in for the ADO 2.x COM library (ADODB): Stream, a binary buffer over System.IO.
using System.IO;

namespace ADODB
{
    public class Stream
    {
        private MemoryStream mobjBuffer;

        public StreamTypeEnum Type { get; set; } = StreamTypeEnum.adTypeText;

        public int State
        {
            get { return mobjBuffer == null ? (int)ObjectStateEnum.adStateClosed : (int)ObjectStateEnum.adStateOpen; }
        }

        public void Open()
        {
            mobjBuffer = new MemoryStream();
        }

        public void LoadFromFile(string FileName)
        {
            mobjBuffer = new MemoryStream(File.ReadAllBytes(FileName));
        }

        public object Read(int NumBytes = -1)
        {
            int intCount = NumBytes < 0 ? (int)(mobjBuffer.Length - mobjBuffer.Position) : NumBytes;
            var bytRead = new byte[intCount];
            intCount = mobjBuffer.Read(bytRead, 0, intCount);
            System.Array.Resize(ref bytRead, intCount);
            return bytRead;
        }

        public void Write(object Buffer)
        {
            // A Field passed whole is taken by its default property, Value, as COM does.
            if (Buffer is Field objField) Buffer = objField.Value;
            var bytBuffer = (byte[])Buffer;
            mobjBuffer.Write(bytBuffer, 0, bytBuffer.Length);
        }

        public void SaveToFile(string FileName, SaveOptionsEnum Options)
        {
            File.WriteAllBytes(FileName, mobjBuffer.ToArray());
        }

        public void Close()
        {
            mobjBuffer = null;
        }
    }
}
