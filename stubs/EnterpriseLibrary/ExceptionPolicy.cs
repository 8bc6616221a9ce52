// SKELETON
namespace Microsoft.Practices.EnterpriseLibrary.ExceptionHandling { public static class ExceptionPolicy { public static bool HandleException(System.Exception ex, string policy) { return false; } } }
namespace Microsoft.Practices.EnterpriseLibrary.ExceptionHandling.Configuration { internal class Placeholder {} }
