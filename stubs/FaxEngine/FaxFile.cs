// STAND-IN: the fax engine's file converter, part of the native fax engine that can't be had here.
// A fax file here is a multi-page TIFF as faxes are sent: black and white, CCITT group 3, 204 x
// 196 dpi. Text files are set in a monospaced font, 80 columns to the line, on pages 1728 pixels
// wide; the pages of a TIFF file keep their size and are made black and white. The TIFF work is
// BitMiracle.LibTiff.NET's.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using BitMiracle.LibTiff.Classic;

namespace JallaVik.FaxManNet
{
	internal static class FaxFile
	{
		private const int Width = 1728;
		private const int Height = 2156;
		private const int Margin = 100;
		private const int Columns = 80;

		/// <summary>
		/// Converts the input files, in order, into the pages of one fax file.
		/// </summary>
		public static void Create(List<string> inputFiles, string faxFile)
		{
			using(Tiff fax = Tiff.Open(faxFile, "w"))
			{
				if(fax == null) throw new IOException("Cannot write " + faxFile);
				foreach(string file in inputFiles)
				{
					if(IsTiff(file)) AddTiff(fax, file);
					else AddText(fax, file);
				}
			}
		}

		/// <summary>
		/// Returns the pages of a fax file, or 0 when it is none.
		/// </summary>
		public static int CountPages(string faxFile)
		{
			if(!IsTiff(faxFile)) return 0;
			using(Tiff fax = Tiff.Open(faxFile, "r"))
			{
				return fax == null ? 0 : fax.NumberOfDirectories();
			}
		}

		private static bool IsTiff(string file)
		{
			byte[] head = new byte[4];
			using(FileStream fs = File.OpenRead(file)) fs.Read(head, 0, 4);
			return (head[0] == 'I' && head[1] == 'I' && head[2] == 42 && head[3] == 0) || (head[0] == 'M' && head[1] == 'M' && head[2] == 0 && head[3] == 42);
		}

		private static void AddTiff(Tiff fax, string file)
		{
			using(Tiff tif = Tiff.Open(file, "r"))
			{
				if(tif == null) throw new IOException("Cannot read " + file);
				do
				{
					int w = tif.GetField(TiffTag.IMAGEWIDTH)[0].ToInt();
					int h = tif.GetField(TiffTag.IMAGELENGTH)[0].ToInt();
					int[] raster = new int[w * h];
					if(!tif.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT)) throw new IOException("Cannot read " + file);
					bool[] black = new bool[w * h];
					for(int i = 0; i < raster.Length; i++)
						black[i] = Tiff.GetR(raster[i]) + Tiff.GetG(raster[i]) + Tiff.GetB(raster[i]) < 384;
					AddPage(fax, w, h, black);
				} while(tif.ReadDirectory());
			}
		}

		private static void AddText(Tiff fax, string file)
		{
			List<string> lines = new List<string>();
			foreach(string line in File.ReadAllLines(file))
			{
				string rest = line.Replace("\t", "    ");
				do
				{
					lines.Add(rest.Substring(0, Math.Min(rest.Length, Columns)));
					rest = rest.Substring(Math.Min(rest.Length, Columns));
				} while(rest.Length > 0);
			}
			// 10 points at 196 dpi
			using(Font font = new Font(FontFamily.GenericMonospace, 27, GraphicsUnit.Pixel))
			{
				float lineHeight = font.GetHeight(196);
				int perPage = (int)((Height - 2 * Margin) / lineHeight);
				int first = 0;
				do
				{
					using(Bitmap page = new Bitmap(Width, Height, PixelFormat.Format32bppArgb))
					{
						page.SetResolution(204, 196);
						using(Graphics g = Graphics.FromImage(page))
						{
							g.Clear(Color.White);
							for(int i = 0; i < perPage && first + i < lines.Count; i++)
								g.DrawString(lines[first + i], font, Brushes.Black, Margin, Margin + i * lineHeight);
						}
						BitmapData bits = page.LockBits(new Rectangle(0, 0, Width, Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
						byte[] bgra = new byte[Width * Height * 4];
						for(int y = 0; y < Height; y++)
							Marshal.Copy(new IntPtr(bits.Scan0.ToInt64() + (long)y * bits.Stride), bgra, y * Width * 4, Width * 4);
						page.UnlockBits(bits);
						bool[] black = new bool[Width * Height];
						for(int i = 0; i < black.Length; i++)
							black[i] = bgra[i * 4] + bgra[i * 4 + 1] + bgra[i * 4 + 2] < 384;
						AddPage(fax, Width, Height, black);
					}
					first += perPage;
				} while(first < lines.Count);
			}
		}

		private static void AddPage(Tiff fax, int w, int h, bool[] black)
		{
			fax.SetField(TiffTag.SUBFILETYPE, FileType.PAGE);
			fax.SetField(TiffTag.IMAGEWIDTH, w);
			fax.SetField(TiffTag.IMAGELENGTH, h);
			fax.SetField(TiffTag.BITSPERSAMPLE, 1);
			fax.SetField(TiffTag.SAMPLESPERPIXEL, 1);
			fax.SetField(TiffTag.COMPRESSION, Compression.CCITTFAX3);
			fax.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISWHITE);
			fax.SetField(TiffTag.FILLORDER, FillOrder.MSB2LSB);
			fax.SetField(TiffTag.XRESOLUTION, 204.0);
			fax.SetField(TiffTag.YRESOLUTION, 196.0);
			fax.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH);
			fax.SetField(TiffTag.ROWSPERSTRIP, h);
			byte[] row = new byte[(w + 7) / 8];
			for(int y = 0; y < h; y++)
			{
				Array.Clear(row, 0, row.Length);
				for(int x = 0; x < w; x++)
					if(black[y * w + x]) row[x >> 3] |= (byte)(0x80 >> (x & 7));
				fax.WriteScanline(row, y);
			}
			fax.WriteDirectory();
		}
	}
}
