// Stand-in for the motion simulator's game engine, the host program that loads these plug-ins;
// the engine itself is not part of this project. It creates the project's classes and calls them
// as the engine would, and no more.
using System;

namespace GameEngine
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length == 3 && args[0] == "log")
            {
                Console.WriteLine(new Log.cls_Reports().DisplayLog(DateTime.Parse(args[1]), DateTime.Parse(args[2])));
                return 0;
            }
            Console.Error.WriteLine("usage: GameEngine.exe log START STOP");
            return 1;
        }
    }
}
