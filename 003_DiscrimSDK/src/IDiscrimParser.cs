/*
 * Contract for the parser that a document hands over through OnStartParsing. Plug-ins can register
 * custom address letters and insert motion records. They can also watch program start and end,
 * motion records being added, tool changes, parse errors and progress.
 */
namespace DiscrimSDK
{
    public interface IDiscrimParser
    {
        event OnCustomAddressEventHandler OnCustomAddress;
        event OnProgStartEventHandler OnProgStart;
        event OnProgEndEventHandler OnProgEnd;
        event BeforeMotionRecAddedEventHandler BeforeMotionRecAdded;
        event AfterMotionRecAddedEventHandler AfterMotionRecAdded;
        event OnToolChangedEventHandler OnToolChanged;
        event OnParseErrorEventHandler OnParseError;
        event OnProgressEventHandler OnProgress;

        /// <summary>
        /// Takes an address character and a float value, the same pair of types that
        /// OnCustomAddress hands to its handlers.
        /// </summary>
        void RegisterCustomAddress(char address, float value);

        void InsertMotionRecord(int linePos, Motion mode, int arcPlane, bool newProfile, string gcode);
        /// <summary>
        /// Registers and arcData arrive by ref, so a handler can change their elements or replace
        /// the arrays outright.
        /// </summary>
        delegate void OnCustomAddressEventHandler(char address, float value, ref float[] registers, ref float[] arcData);
        delegate void OnProgStartEventHandler(string name, int line);
        delegate void OnProgEndEventHandler(string name, int line);
        delegate void BeforeMotionRecAddedEventHandler(ref float[] registers, ref float[] arcData);
        delegate void AfterMotionRecAddedEventHandler(ref float[] registers, ref float[] arcData);
        delegate void OnToolChangedEventHandler(float tool);
        delegate void OnParseErrorEventHandler(int position, string msg);
        delegate void OnProgressEventHandler(int percent);
    }
}
