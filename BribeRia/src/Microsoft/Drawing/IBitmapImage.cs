/*
 * Declares a COM interface with an IUnknown layout; because each method is marked PreserveSig, its
 * status code comes back as the return value instead of being thrown.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace Microsoft.Drawing
{
	[ComImport,
	Guid("733ed5a7-7bb9-4207-8162-f4b1dfff4d38"),
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IBitmapImage
	{
		[PreserveSig]
		UInt32 GetSize(ref Size size);
		
		[PreserveSig]
		UInt32 GetPixelFormatID(ref PixelFormatID pixelFormatID);
		
		/// <summary>
		/// The declaration order must match the native method table, so members cannot be reordered
		/// or inserted.
		/// </summary>
		[PreserveSig]
		UInt32 LockBits(ref Rectangle bounds, UInt32 flags, PixelFormatID pixelFormatID, ref BitmapData bitmapData);
		
		[PreserveSig]
		UInt32 UnlockBits(ref BitmapData myBitmapData);
		
		[PreserveSig]
		UInt32 GetPalette();
		
		[PreserveSig]
		UInt32 SetPalette();
	}
}
