// Stand-in for GemBox.Email (a commercial library that no registry serves): its callers only set the licence.
namespace GemBox.Email
{
    public static class ComponentInfo
    {
        /// <summary>Any key is accepted; the stand-in has no free-mode limits.</summary>
        public static void SetLicense(string serialKey) { }
    }
}
