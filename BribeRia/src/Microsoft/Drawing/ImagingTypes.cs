using System;
using System.Runtime.InteropServices;

namespace Microsoft.Drawing
{
	/// <summary>
	/// Pixel formats named by the imaging interfaces.
	/// </summary>
	public enum PixelFormatID : int
	{
		PixelFormatUndefined = 0,
		PixelFormat16bppRGB565 = 0x00021005,
		PixelFormat24bppRGB = 0x00021808,
		PixelFormat32bppRGB = 0x00022009,
		PixelFormat32bppARGB = 0x0026200A,
		PixelFormat32bppPARGB = 0x000E200B
	}

	/// <summary>
	/// Describes an image, as IImage.GetImageInfo fills it.
	/// </summary>
	[StructLayout(LayoutKind.Sequential)]
	public struct ImageInfo
	{
		public Guid RawDataFormat;
		public PixelFormatID PixelFormat;
		public UInt32 Width;
		public UInt32 Height;
		public UInt32 TileWidth;
		public UInt32 TileHeight;
		public double Xdpi;
		public double Ydpi;
		public UInt32 Flags;
	}

	/// <summary>
	/// Locked pixel data, as IBitmapImage.LockBits fills it.
	/// </summary>
	[StructLayout(LayoutKind.Sequential)]
	public struct BitmapData
	{
		public UInt32 Width;
		public UInt32 Height;
		public Int32 Stride;
		public PixelFormatID PixelFormat;
		public IntPtr Scan0;
		public IntPtr Reserved;
	}
}
