// Stand-in for the ABCpdf library settings: the licence call. No key is accepted here, so the
// library stays unlicensed and installing a licence fails.
using System;

namespace WebSupergoo.ABCpdf8
{
    public static class XSettings
    {
        public static void InstallRedistributionLicense(string license)
        {
            throw new InvalidOperationException("The licence key was not accepted; the PDF library is unlicensed.");
        }
    }
}
