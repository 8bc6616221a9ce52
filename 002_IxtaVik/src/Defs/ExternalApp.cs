/*
 * An application that can open an output file: its display name and the path of its executable.
 */
namespace IxtaVik.Defs
{
    public class ExternalApp
    {
        public string Name;
        public string Executable;

        public ExternalApp(string Name, string Executable)
        {
            this.Name = Name;
            this.Executable = Executable;
        }
    }
}
