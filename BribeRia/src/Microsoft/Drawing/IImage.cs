/*
 * Declares the IUnknown-based COM image interface that panel thumbnails draw through, with
 * PreserveSig status returns.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;


namespace Microsoft.Drawing
{
	[ComImport,
	Guid("327F3673-ED39-41f5-B87B-F7540F0C9B7D"
	), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IImage
	{      

		[PreserveSig]
		UInt32 GetPhysicalDimension(ref System.Drawing.Size size);
		
		[PreserveSig]
		UInt32 GetImageInfo(ref ImageInfo imageInfo);
		
		[PreserveSig]
		UInt32 SetImageFlags(UInt32 flags);

		/// <summary>
		/// DrawPanelThumbnailIImage passes a device context from GetHdc, a Rectangle carrying left,
		/// top, right and bottom, and a zero pointer last.
		/// </summary>
		[PreserveSig]
		UInt32 Draw(IntPtr hdc, ref System.Drawing.Rectangle boundsSrc, IntPtr boundsDest);
		
		[PreserveSig]
		UInt32 PushIntoSink();

		[PreserveSig]
		UInt32 GetThumbnail(UInt32 width, UInt32 height, ref IImage thumbnail);
	}
}
