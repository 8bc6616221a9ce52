// SKELETON
namespace ActiproSoftware.SyntaxEditor { public class SyntaxEditor : System.Windows.Forms.UserControl {} public class Document {} }
