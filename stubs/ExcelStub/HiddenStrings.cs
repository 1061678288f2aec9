// Stand-in for the tables the code hides its own strings in (Localization.StringTable,
// StringResources.ResourceStrings and their obfuscated aliases). They are not decoded: each
// returns the id's digits as text, nothing else.
namespace Localization
{
    public static class StringTable
    {
        public static string GetString(int id) => id.ToString();
        public static string o8TqddY8oe(int id) => GetString(id);
    }
}

namespace StringResources
{
    public static class ResourceStrings
    {
        public static string GetString(int id) => id.ToString();
        public static string kUJ7d0kKSD(int id) => GetString(id);
    }
}
