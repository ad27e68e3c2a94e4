// Stand-in for MYIDLib (the MyKad identity card reader's COM library: MyIDCom, MyIDErrorsCom). There is no card
// reader here: ListReaders finds none and every reader call fails with ReaderNotFound, so the callers show
// their "no card reader" message.
namespace MYIDLib
{
    public class MyIDCom
    {
        /// <summary>The library's code for "no such reader".</summary>
        public const uint ReaderNotFound = 0x8010002E;    // SCARD_E_NO_READERS_AVAILABLE

        public uint ListReaders(ref string strReaders) { strReaders = ""; return ReaderNotFound; }
        public uint ConnectReader(string ReaderName, ushort ScannerIndex = 0) => ReaderNotFound;
        public uint DisconnectReader() => 0;
        public uint ReadMYIDCard(ref ushort CardType) { CardType = 0; return ReaderNotFound; }
        public uint GetInfo(ushort InfoID, ref string result) { result = ""; return ReaderNotFound; }

        /// <summary>Selector of the identity card number for GetInfo (JPN = the national registration department).</summary>
        public ushort JPN_IC => 39;
    }

    /// <summary>The library's error texts; the callers only create it.</summary>
    public class MyIDErrorsCom { }
}
