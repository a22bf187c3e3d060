// Stand-in for the AForge.NET camera library (AForge.Video.DirectShow), whose DirectShow device
// enumeration exists only on Windows. It lists one video input device, the stand-in camera of
// stubs/Camera_NET (which takes the pictures); other categories have no device.
using System;
using System.Collections;

namespace AForge.Video.DirectShow
{
    /// <summary>Categories of devices, as the Guid a device list is asked for.</summary>
    public static class FilterCategory
    {
        public static readonly Guid VideoInputDevice = new Guid("860BB310-5D01-11d0-BD3B-00A0C911CE86");
    }

    /// <summary>The devices of one category (Count, and the list itself).</summary>
    public class FilterInfoCollection : CollectionBase
    {
        public FilterInfoCollection(Guid category)
        {
            if (category == FilterCategory.VideoInputDevice) InnerList.Add("Stand-in camera");
        }
    }
}
