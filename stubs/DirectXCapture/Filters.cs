// Stand-in for the DirectX.Capture library (video capture over DirectShow) as 004_OBVATOR's ClassVedioCapture uses it:
// Filters lists the machine's capture devices. There is no DirectShow on this machine and so no capture device: the
// lists are empty, which is how the library answers on a computer with no camera.
using System.Collections;

namespace DirectX.Capture
{
    // The capture devices of the machine, read once when the object is made.
    public class Filters
    {
        public FilterCollection VideoInputDevices = new FilterCollection();
        public FilterCollection AudioInputDevices = new FilterCollection();
    }

    // A list of devices, in the order the system gives them.
    public class FilterCollection : CollectionBase
    {
        public Filter this[int index]
        {
            get { return (Filter)InnerList[index]; }
        }
    }

    // One device: the name it shows and the moniker that identifies it.
    public class Filter
    {
        public string Name;
        public string MonikerString;
    }
}
