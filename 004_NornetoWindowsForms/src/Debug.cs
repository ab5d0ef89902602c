/*
 * Times code sections with one shared static Stopwatch. StartMeasure starts it, EndMeasure stops
 * it, and both pass a message to Log.
 */
using System.Diagnostics;
namespace Norneto.Windows.Forms
{
    public static class Debug
    {
        /// <summary>
        /// Start resumes this watch without resetting it, so each EndMeasure reports the time of
        /// every measured span so far.
        /// </summary>
        private static Stopwatch _Sw=new Stopwatch();
        internal static void Log(string msg)
        {
            
        }
        internal static void Log3(string msg)
        {

        }
        internal static void StartMeasure(string start)
        {
            _Sw.Start();
            Log("---Measure" + start);
        }
        internal static void EndMeasure(string end)
        {
            _Sw.Stop();
            // Milliseconds over 1000f give seconds; for example, 1234 ms is written as 1.234000.
            Log("---Measure" + end + ":" + (_Sw.ElapsedMilliseconds / 1000f).ToString("0.000000") + " Secound---");
        }
    }
}
