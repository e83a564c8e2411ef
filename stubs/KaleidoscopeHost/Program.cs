// The headless host's start: runs program C for the given seconds and writes the software canvas's
// latest frame to the PNG. Preferences are kept in the file that KALEIDOSCOPE_PREFERENCES names
// (kaleidoscope.preferences.json in the working folder by default).
using KaleidoscopeHost;

double seconds = args.Length > 0 ? double.Parse(args[0], System.Globalization.CultureInfo.InvariantCulture) : 5;
string png = args.Length > 1 ? args[1] : "kaleidoscope.png";
string prefs = Environment.GetEnvironmentVariable("KALEIDOSCOPE_PREFERENCES") ?? "kaleidoscope.preferences.json";
bool stored = File.Exists(prefs);

var host = new HeadlessHost(prefs);
host.Start();
Console.WriteLine(stored ? $"settings restored from {prefs}" : $"settings made at random and saved to {prefs}");
Console.WriteLine($"window \"{host.Window.Title}\" {host.Window.Width}x{host.Window.Height}, page {host.Page.GetType().Name}");
host.Run(TimeSpan.FromSeconds(seconds));
host.Stop();
Console.WriteLine($"frames painted on the software canvas: {host.Frames}");
host.SavePng(png);
Console.WriteLine(host.LastFrame is null ? "no frame to write" : $"latest frame written to {png}");
