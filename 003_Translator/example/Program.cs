// Translates the tag markup given on the command line into HTML, with the current folder as the
// store folder that image paths are taken under, and prints it.
using System;
using System.IO;
using Translator;

class Program
{
    static void Main(string[] args)
    {
        Console.WriteLine(new clsTranslator(Directory.GetCurrentDirectory()).translate(string.Join(" ", args)));
    }
}
