// The program's entry point: starts program 2 through Main.Start with the command line.
namespace VelriRen.MyobLiveIntegration.Main
{
    static class Program
    {
        [System.STAThread]
        static void Main(string[] args) => global::VelriRen.MyobLiveIntegration.Main.Main.Start(args);
    }
}
