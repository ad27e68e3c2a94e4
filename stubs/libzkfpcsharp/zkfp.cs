// Stand-in for libzkfpcsharp, the ZKTeco fingerprint reader's .NET library: the result code and the template
// match that the finger registration screen calls. There is no reader here, so no template ever comes from one;
// DBMatch compares two templates it is given.
using System.Linq;

namespace libzkfpcsharp
{
    /// <summary>The library's result codes.</summary>
    public class zkfp
    {
        public const int ZKFP_ERR_OK = 0;
    }

    public class zkfp2
    {
        /// <summary>
        /// The match score (0-100) of two templates in the reader's template cache dbHandle: 100 when they are the
        /// same template, 0 when not or when either is missing.
        /// </summary>
        public static int DBMatch(System.IntPtr dbHandle, byte[] temp1, byte[] temp2)
        {
            if (temp1 == null || temp2 == null) return 0;
            return temp1.SequenceEqual(temp2) ? 100 : 0;
        }
    }
}
