// SKELETON
namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public static class Support { public static float TwipsPerPixelY() { return 15; } }
}
