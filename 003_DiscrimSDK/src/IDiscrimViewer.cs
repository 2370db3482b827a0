/*
 * Viewer contract for setting and reading pitch, roll and yaw. Its events report a selected line
 * in a named file and parse errors by position.
 */
namespace DiscrimSDK
{
    public interface IDiscrimViewer
    {
        event OnSelectEventHandler OnSelect;
        event OnParseErrorEventHandler OnParseError;

        void SetViewOrientation(float pitch, float roll, float yaw);

        void GetViewOrientation(ref float pitch, ref float roll, ref float yaw);

        delegate void OnParseErrorEventHandler(int position, int linePos);
        delegate void OnSelectEventHandler(int lineNumber, string fileName);
    }
}
